''' <summary>
''' COM-visible component that lists, saves and deletes personal protective equipment records.
''' Saving compares the old and new record and stores a change comment, and a record cannot be
''' deleted while an exposure group uses it.
''' </summary>
<ComClass()> Public Class GerEquipamentoProtecaoIndividual
    Implements IDisposable

#Region "Enumeradores"
    ''' <summary>
    ''' Enumerador que apresenta a escolha de medidas de proteção.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>    
    ''' <remarks>Tabela EquipamentoProtecaoIndividual - Coluna MedidasProtecao_epi</remarks>
    Public ReadOnly Property MedidasProtecaoNaoAplica() As EnumeradorBase
        Get
            ' Each read builds a new instance. Codes 0, 1 and 2 are the values stored in
            ' MedidasProtecao_epi.
            Return New EnumeradorBase(0, "Não se aplica")
        End Get
    End Property

    ''' <summary>
    ''' Enumerador que apresenta a escolha de medidas de proteção.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>    
    ''' <remarks>Tabela EquipamentoProtecaoIndividual - Coluna MedidasProtecao_epi</remarks>
    Public ReadOnly Property MedidasProtecaoNaoImplementa() As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Não implementa")
        End Get
    End Property

    ''' <summary>
    ''' Enumerador que apresenta a escolha de medidas de proteção.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>    
    ''' <remarks>Tabela EquipamentoProtecaoIndividual - Coluna MedidasProtecao_epi</remarks>
    Public ReadOnly Property MedidasProtecaoImplementa() As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Implementa")
        End Get
    End Property

    ''' <summary>
    ''' Enumerador que apresenta a escolha de utilização de equip. proteção individual.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>    
    ''' <remarks>Tabela EquipamentoProtecaoIndividual - Coluna UtilizacaoEPI_epi</remarks>
    Public ReadOnly Property UtilizacaoEPINaoAplica() As EnumeradorBase
        Get
            ' These use the same codes 0, 1 and 2 as the protective-measures set, but they belong
            ' to UtilizacaoEPI_epi, so the two sets must not be swapped.
            Return New EnumeradorBase(0, "Não se aplica")
        End Get
    End Property

    ''' <summary>
    ''' Enumerador que apresenta a escolha de utilização de equip. proteção individual.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>    
    ''' <remarks>Tabela EquipamentoProtecaoIndividual - Coluna UtilizacaoEPI_epi</remarks>
    Public ReadOnly Property UtilizacaoEPINaoUtilizado() As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Não utilizado")
        End Get
    End Property

    ''' <summary>
    ''' Enumerador que apresenta a escolha de utilização de equip. proteção individual.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>    
    ''' <remarks>Tabela EquipamentoProtecaoIndividual - Coluna UtilizacaoEPI_epi</remarks>
    Public ReadOnly Property UtilizacaoEPIUtilizado() As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Utilizado")
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Consultar equipamento de proteção individual pela chave primária.
    ''' </summary> 
    ''' <param name="numEPI">Número do equip. de proteção individual.</param>
    ''' <remarks>
    ''' Caso não possua linhas a propriedade EquipamentoProtecaoIndividual.RowCount = 0
    ''' </remarks>
    ''' <example>
    ''' Set compGerEquipamentoProtecaoIndividual = CreateObject("UAU.Comp.GerEquipamentoProtecaoIndividual")
    ''' Set repEquipamentoProtecaoIndividual = compGerEquipamentoProtecaoIndividual.ConsultarEquipProtecaoIndividualPelaChave()
    ''' compGerEquipamentoProtecaoIndividual.Dispose
    ''' </example>
    ''' <history>
    '''   24/04/2023: Refeita a implementação do método.
    ''' </history>
    Public Function ConsultarEquipProtecaoIndividualPelaChave(ByVal numEPI As Integer) As Repositorio.EquipamentoProtecaoIndividual
        Try
            Using objEquipamentoProtecaoIndividual As New Repositorio.EquipamentoProtecaoIndividual
                ' When the key does not exist, the repository comes back with RowCount = 0.
                ' GravarEquipProtecaoIndividual uses that to choose between insert and alter.
                objEquipamentoProtecaoIndividual.LoadByPrimaryKey(numEPI)
                Return objEquipamentoProtecaoIndividual
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Consultar equipamentos de proteção individual ativos.
    ''' </summary> 
    ''' <remarks>
    ''' Caso não possua linhas a propriedade EquipamentoProtecaoIndividual.RowCount = 0
    ''' </remarks>
    ''' <example>
    ''' Set compGerEquipamentoProtecaoIndividual = CreateObject("UAU.Comp.GerEquipamentoProtecaoIndividual")
    ''' Set repEquipamentoProtecaoIndividual = compGerEquipamentoProtecaoIndividual.ConsultarEquipProtecaoIndividualAtivos()
    ''' compGerEquipamentoProtecaoIndividual.Dispose
    ''' </example>
    ''' <history>
    '''   9/05/2023: Implementação do método.
    ''' </history>
    Public Function ConsultarEquipProtecaoIndividualAtivos() As Repositorio.EquipamentoProtecaoIndividual
        Dim strSqlCriacao As New System.Text.StringBuilder
        Dim repEquipamentoProtecaoIndividual As New Repositorio.EquipamentoProtecaoIndividual

        Try

            strSqlCriacao.AppendLine("SELECT Descr_ins, Num_epi, CodIns_epi, CertifAprovDocAval_epi, AtivoInativo_epi, UsrAlt_epi, DataAlt_epi, Anexo_epi")
            strSqlCriacao.AppendLine("   FROM EquipamentoProtecaoIndividual")
            ' The inner join drops any equipment whose CodIns_epi has no matching InsumosGeral
            ' row, so such records never appear in these lists.
            strSqlCriacao.AppendLine("   INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = EquipamentoProtecaoIndividual.CodIns_epi")
            strSqlCriacao.AppendLine(String.Format("  WHERE AtivoInativo_epi = {0}", 0))

            repEquipamentoProtecaoIndividual.loadDefaultView(strSqlCriacao.ToString)

            Return repEquipamentoProtecaoIndividual
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Consultar equipamentos de proteção individual inativos.
    ''' </summary> 
    ''' <remarks>
    ''' Caso não possua linhas a propriedade EquipamentoProtecaoIndividual.RowCount = 0
    ''' </remarks>
    ''' <example>
    ''' Set compGerEquipamentoProtecaoIndividual = CreateObject("UAU.Comp.GerEquipamentoProtecaoIndividual")
    ''' Set repEquipamentoProtecaoIndividual = compGerEquipamentoProtecaoIndividual.ConsultarEquipProtecaoIndividualInativos()
    ''' compGerEquipamentoProtecaoIndividual.Dispose
    ''' </example>
    ''' <history>
    '''   10/05/2023: Implementação do método.
    ''' </history>
    Public Function ConsultarEquipProtecaoIndividualInativos() As Repositorio.EquipamentoProtecaoIndividual
        Dim strSqlCriacao As New System.Text.StringBuilder
        Dim repEquipamentoProtecaoIndividual As New Repositorio.EquipamentoProtecaoIndividual

        Try

            ' The columns and joins are kept identical across these queries, so every listing
            ' returns rows of the same shape.
            strSqlCriacao.AppendLine("SELECT Descr_ins, Num_epi, CodIns_epi, CertifAprovDocAval_epi, AtivoInativo_epi, UsrAlt_epi, DataAlt_epi, Anexo_epi")
            strSqlCriacao.AppendLine("   FROM EquipamentoProtecaoIndividual")
            strSqlCriacao.AppendLine("   INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = EquipamentoProtecaoIndividual.CodIns_epi")
            strSqlCriacao.AppendLine(String.Format("  WHERE AtivoInativo_epi <> {0}", 0))

            repEquipamentoProtecaoIndividual.loadDefaultView(strSqlCriacao.ToString)

            Return repEquipamentoProtecaoIndividual
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Consultar todos os equipamentos de proteção individual.
    ''' </summary> 
    ''' <remarks>
    ''' Caso não possua linhas a propriedade EquipamentoProtecaoIndividual.RowCount = 0
    ''' </remarks>
    ''' <example>
    ''' Set compGerEquipamentoProtecaoIndividual = CreateObject("UAU.Comp.GerEquipamentoProtecaoIndividual")
    ''' Set repEquipamentoProtecaoIndividual = compGerEquipamentoProtecaoIndividual.ConsultarEquipProtecaoIndividualTodos()
    ''' compGerEquipamentoProtecaoIndividual.Dispose
    ''' </example>
    ''' <history>
    '''   10/05/2023: Implementação do método.
    ''' </history>
    Public Function ConsultarEquipProtecaoIndividualTodos() As Repositorio.EquipamentoProtecaoIndividual
        Dim strSqlCriacao As New System.Text.StringBuilder
        Dim repEquipamentoProtecaoIndividual As New Repositorio.EquipamentoProtecaoIndividual

        Try

            ' There is no status filter here, so both active and inactive records are returned.
            strSqlCriacao.AppendLine("SELECT Descr_ins, Num_epi, CodIns_epi, CertifAprovDocAval_epi, AtivoInativo_epi, UsrAlt_epi, DataAlt_epi, Anexo_epi")
            strSqlCriacao.AppendLine("   FROM EquipamentoProtecaoIndividual")
            strSqlCriacao.AppendLine("   INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = EquipamentoProtecaoIndividual.CodIns_epi")

            repEquipamentoProtecaoIndividual.loadDefaultView(strSqlCriacao.ToString)

            Return repEquipamentoProtecaoIndividual
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Consultar equipamento de proteção individual por íncumos.
    ''' </summary> 
    ''' <param name="insumos">Insumos.</param>
    ''' <param name="atInat">Status</param>
    ''' <remarks>
    ''' Caso não possua linhas a propriedade EquipamentoProtecaoIndividual.RowCount = 0
    ''' </remarks>
    ''' <example>
    ''' Set compGerEquipamentoProtecaoIndividual = CreateObject("UAU.Comp.GerEquipamentoProtecaoIndividual")
    ''' Set repEquipamentoProtecaoIndividual = compGerEquipamentoProtecaoIndividual.ConsultarEquipProtecaoIndividualPorInsumos()
    ''' compGerEquipamentoProtecaoIndividual.Dispose
    ''' </example>
    ''' <history>
    '''   15/05/2023: Implementação do método.
    ''' </history>
    Public Function ConsultarEquipProtecaoIndividualPorInsumos(ByVal insumos As String, ByVal atInat As Int16) As Repositorio.EquipamentoProtecaoIndividual
        Dim strSqlCriacao As New System.Text.StringBuilder
        Dim repEquipamentoProtecaoIndividual As New Repositorio.EquipamentoProtecaoIndividual

        Try

            ' This turns a comma-separated list into quoted SQL literals and doubles any embedded
            ' quote. Example: A1,O'B becomes 'A1','O''B'. An empty string becomes '', which
            ' matches only an empty code.
            insumos = "'" + Replace(Replace(insumos, "'", "''"), ",", "','") + "'"

            strSqlCriacao.AppendLine("SELECT Descr_ins, Num_epi, CodIns_epi, CertifAprovDocAval_epi, AtivoInativo_epi, UsrAlt_epi, DataAlt_epi, Anexo_epi")
            strSqlCriacao.AppendLine("   FROM EquipamentoProtecaoIndividual")
            strSqlCriacao.AppendLine("   INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = EquipamentoProtecaoIndividual.CodIns_epi")
            strSqlCriacao.AppendLine(String.Format("  WHERE CodIns_epi IN ({0})", insumos))

            ' A negative atInat skips the status filter, so matches with any status are returned.
            If atInat >= 0 Then
                strSqlCriacao.AppendLine(String.Format("  AND AtivoInativo_epi = ({0})", atInat))
            End If


            repEquipamentoProtecaoIndividual.loadDefaultView(strSqlCriacao.ToString)

            Return repEquipamentoProtecaoIndividual
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inseri um equipamento de proteção individual.
    ''' </summary>
    ''' <param name="infoEqProtIndividual">Info com os dados do equipamento de proteção individual.</param>
    ''' <history>
    '''     08/05/2023:  Implementação do método.
    ''' </history>
    Private Sub InserirEquipProtecaoIndividual(ByVal infoEqProtIndividual As Repositorio.EquipamentoProtecaoIndividualInfo)
        Try
            Using repEquipamentoProtecaoIndividual As New Repositorio.EquipamentoProtecaoIndividual
                ' The number produced by Insert is written back into the info, so the caller sees
                ' the new Num_epi after saving.
                infoEqProtIndividual.Num_epi = repEquipamentoProtecaoIndividual.Insert(infoEqProtIndividual)
            End Using
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Altera um equipamento de proteção individual.
    ''' </summary>
    ''' <param name="infoEqProtIndividual">Info com os dados do equipamento de proteção individual.</param>
    ''' <history>
    '''     08/05/2023:  Implementação do método.
    ''' </history>
    Private Sub AlterarEquipProtecaoIndividual(ByVal infoEqProtIndividual As Repositorio.EquipamentoProtecaoIndividualInfo)
        Try
            Dim infoAnterior As Repositorio.EquipamentoProtecaoIndividualInfo

            Dim repEquipamentoProtecaoIndividual As New Repositorio.EquipamentoProtecaoIndividual
            Try
                With repEquipamentoProtecaoIndividual
                    ' The stored row is read before Alter so that infoAnterior still holds the old
                    ' values. The change comment is built from the difference between that row and
                    ' the new data.
                    .LoadByPrimaryKey(infoEqProtIndividual.Num_epi)
                    infoAnterior = .GetInfoData
                    .Alter(infoEqProtIndividual)
                    ' The comment is written only after Alter returns, so a failed alter leaves no
                    ' comment behind.
                    GravarComentarioAlteracao(infoAnterior, infoEqProtIndividual)
                End With
            Finally
                ' The repository is disposed even when loading, altering or writing the comment
                ' throws.
                If repEquipamentoProtecaoIndividual IsNot Nothing Then
                    repEquipamentoProtecaoIndividual.Dispose()
                End If
            End Try
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Exclue um equipamento de proteção individual.
    ''' </summary>
    ''' <param name="numEPI">Número do equipamento de proteção individual</param>
    ''' <history>
    '''     11/05/2023:  Implementação do método.
    ''' </history>
    Public Function ExcluirEquipProtecaoIndividual(ByVal numEPI As Integer) As ResultadoExecucao
        Try
            ' When validation fails, nothing is deleted and its messages are returned unchanged.
            Dim resultadoValidacaoExclusao As ResultadoExecucao = ValidarExclusaoEquipProtecaoIndividual(numEPI)
            If resultadoValidacaoExclusao.Sucesso = False Then
                Return resultadoValidacaoExclusao
            End If

            Using repEquipamentoProtecaoIndividual As New Repositorio.EquipamentoProtecaoIndividual
                ' The row is deleted first. Its attachments are then removed through the same key
                ' used for the change comments.
                repEquipamentoProtecaoIndividual.Delete(numEPI)

                Using objGerAnexo As New GerAnexo
                    objGerAnexo.ExcluirAnexos(RetornarChaveAnexoEquipProtecaoIndividual(numEPI), 0, True, Nothing)
                End Using

                Return resultadoValidacaoExclusao
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna o valor da chave que irá amarrar o EquipamentoProtecaoIndividual por meio do Anexo
    ''' </summary>
    ''' <param name="numEPI">Número do equipamento de proteção individual</param>
    ''' <history>
    '''   11/05/2023: Implementação do método.
    ''' </history>
    Private Function RetornarChaveAnexoEquipProtecaoIndividual(ByVal numEPI As Integer) As String
        ' This is the link between a record and its attachments and comments, for example
        ' "EQUIPAMENTOPROTECAOINDIVIDUAL 12" for numEPI 12. Changing the format would detach
        ' anything already stored under the old key.
        Return String.Format("EQUIPAMENTOPROTECAOINDIVIDUAL {0}", numEPI)
    End Function

    ''' <summary>
    ''' Grava um equipamento de proteção individual.
    ''' </summary>
    ''' <param name="infoEqProtIndividual">Info com os dados do equipamento de proteção individual.</param>
    ''' <returns></returns>
    ''' <history>
    '''     08/05/2023:  Implementação do método.
    ''' </history>
    Public Function GravarEquipProtecaoIndividual(ByVal infoEqProtIndividual As Repositorio.EquipamentoProtecaoIndividualInfo) As ResultadoExecucao
        Try
            Dim resultadoValidacao As ResultadoExecucao = ValidarDadosEquipProtecaoIndividualParaSalvar(infoEqProtIndividual)

            If resultadoValidacao.Sucesso = False Then
                Return resultadoValidacao
            End If

            ' The existence check is by Num_epi, so an info whose number matches no row is
            ' inserted and gets a newly generated number.
            If ConsultarEquipProtecaoIndividualPelaChave(infoEqProtIndividual.Num_epi).RowCount = 0 Then
                InserirEquipProtecaoIndividual(infoEqProtIndividual)
            Else
                AlterarEquipProtecaoIndividual(infoEqProtIndividual)
            End If

            ' On success this is the validation result itself, with its messages cleared.
            Return resultadoValidacao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Captura os dados da alteração ode um EPI.
    ''' </summary>
    ''' <param name="infoAnterior">Dados do registro anterior.</param>
    ''' <param name="infoAtual">Dados do que registro atual.</param>
    ''' <history>
    '''  26/10/2019: Implementação do método.
    ''' </history>
    Private Sub GravarComentarioAlteracao(ByVal infoAnterior As Repositorio.EquipamentoProtecaoIndividualInfo, ByVal infoAtual As Repositorio.EquipamentoProtecaoIndividualInfo)
        Dim objGerCalculoFolha As New GerCalculoFolha()
        Dim objGerAnexo As New GerAnexo()
        Dim mensagemDetalhada As String
        Dim chaveAnexo As String
        ' Only the fields listed here are compared. Changes to any other field produce no comment.
        Dim camposMemorando As Dictionary(Of String, String) = CamposParaComentariosEPI()
        Try
            ' An empty result means none of the tracked fields changed.
            Dim mensagem = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAtual, infoAnterior, camposMemorando)

            If mensagem = "" Then
                ' No comment or link update is written when nothing tracked changed.
                Exit Sub
            End If

            ' The text after the "|" is the header of the second column, so previous values appear
            ' beside current values.
            mensagemDetalhada = objGerCalculoFolha.DevolveMensagensEmColunas("Descrição: ALTERAÇÃO DE EQUIPAMENTO DE PROTEÇÃO INDIVIDUAL" & vbNewLine & vbNewLine &
                                                                          "Parametrizações anteriores:|Parametrizações atuais:" & vbNewLine & mensagem, "40;40", 190)
            objGerCalculoFolha.Dispose()

            ' The key comes from the stored record's number. It is the same record that infoAtual
            ' describes, so it matches the key used on delete.
            chaveAnexo = RetornarChaveAnexoEquipProtecaoIndividual(infoAnterior.Num_epi)


            ' The comment is credited to the user recorded on the new data.
            objGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chaveAnexo, mensagemDetalhada, Now, infoAtual.UsrAlt_epi)

            ' The links are refreshed after the insert so that the new comment is attached under
            ' the record's key.
            objGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveAnexo)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Nome dos campos que estão sendo utilizados para os comentários da alteração do objeto de Equipamento de proteção individual (EPI).
    ''' </summary>
    ''' <returns>Lista de campos para comentários de alteração.</returns>
    ''' <history>
    '''   11/05/2023: Implementação do método.
    ''' </history>
    Private Function CamposParaComentariosEPI() As Dictionary(Of String, String)
        ' Keys are property names on EquipamentoProtecaoIndividualInfo and values are the labels
        ' shown in the comment. A key that does not match a property name would never be compared.
        Return New Dictionary(Of String, String) From {
            {"AtivoInativo_epi", "Status"},
            {"CodIns_epi", "Equipamento"},
            {"CertifAprovDocAval_epi", "Certificado de aprovação-CA ou Documento de avaliação do EPI"}
        }
    End Function

    ''' <summary>
    ''' Valida a exclusão de um EquipamentoProtecaoIndividual
    ''' </summary>
    ''' <param name="numEPI">Código do EquipamentoProtecaoIndividual a ser validado.</param>
    ''' <returns></returns>
    ''' <history>
    '''     11/05/2023:  Implementação do método.
    ''' </history>
    Private Function ValidarExclusaoEquipProtecaoIndividual(ByVal numEPI As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = True

            Using objGerGrupoExposicao As New GerGrupoExposicao()
                ' Any exposure-group link blocks deletion. Both messages are added so the caller
                ' gets the reason along with the EPI number.
                If objGerGrupoExposicao.ConsultarGrupoExposicaoEPIPeloNumeroEPI(numEPI) Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Não foi possível realizar a exclusão do equipamento de proteção individual pelo seguinte motivo:")
                    resultado.AddMensagem(String.Format("O equipamento de proteção {0}, está vinculado ao um grupo de exposição de EPI.", numEPI))
                End If
            End Using

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Valida os dados de um equipamento de proteção individual para gravar
    ''' </summary>
    ''' <param name="infoEqProtIndividual">Dados do equipamento de proteção individual</param>
    ''' <returns></returns>
    ''' <history>
    ''' 08/05/2023:  Implementação do método.
    ''' </history>
    Private Function ValidarDadosEquipProtecaoIndividualParaSalvar(ByVal infoEqProtIndividual As Repositorio.EquipamentoProtecaoIndividualInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = True

            ' Null and empty values are rejected, but a value of only spaces passes this check.
            If String.IsNullOrEmpty(infoEqProtIndividual.CertifAprovDocAval_epi) Then
                resultado.Sucesso = False
                resultado.AddMensagem("O preenchimento do campo: 'Cert. de Aprov - CA /Doc de aval. do EPI' é obrigatório.")
            End If

            If resultado.Sucesso = True Then
                ' On success the messages are cleared, so a successful result carries no text.
                resultado.LimparMensagem()
            End If

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' This class holds nothing to release. Dispose exists so that COM callers can follow the
        ' create, use, Dispose pattern.
        GC.SuppressFinalize(Me)
    End Sub

End Class
