Imports System.Text.RegularExpressions

''' <summary>
''' Classe responsavel por validar os dados do entidade.
''' </summary>
''' <typeparam name="TEntidade">Entidade</typeparam>
''' <typeparam name="TEstruturaEntidade">Estrutura a ser validada</typeparam>
Public Class ValidarEstruturaDados(Of TEntidade, TEstruturaEntidade)

    ''' <summary>
    ''' Validar os dados da enidade.
    ''' </summary>
    ''' <param name="entity">Entidade que será validada</param>
    ''' <param name="estrutura">Estrutura da entidade que será validada na entidade</param>
    ''' <param name="resultado">Resultado caso ocorra inconsistência no resultado</param>
    Public Sub ValidarDadosEntidade(ByRef entity As TEntidade, ByRef estrutura As TEstruturaEntidade, resultado As ResultadoExecucao)

        ' Uses the runtime type. Every field lookup below compares upper-cased names, so
        ' "codigo_terr" finds the property Codigo_Terr.
        Dim classTypeEntity = entity.GetType() 'Tipo da entidade

        ' Pegar as informações da estrutura
        Dim estruturaValidacaoEntidade = CType(estrutura.GetType().GetProperty("EstruturaValidacaoEntidade").GetValue(estrutura, Nothing), List(Of PropriedadeEntidade))

        ' Para cara Campo obrigatório da estrutura
        For Each propriedadeSistema As PropriedadeEntidade In estruturaValidacaoEntidade
            ' A rule with no matching property is skipped without any message, so a misspelt
            ' NomeCampo silently disables its checks.
            Dim NomeCampoPesquisar = UCase(propriedadeSistema.NomeCampo)

            ' Verifica se a estrutura exister na Entidade
            Dim properInfo As Reflection.PropertyInfo = classTypeEntity.GetProperties().FirstOrDefault(Function(p) UCase(p.Name) = NomeCampoPesquisar)
            Dim DescricaoCampo = String.Empty
            Dim valor = String.Empty

            ' Caso não exista o campo na entidade retorna vazio
            If properInfo Is Nothing Then
                Continue For
            End If

            DescricaoCampo = propriedadeSistema.Descricao
            ' An empty description makes messages use the property name instead.
            If String.IsNullOrEmpty(DescricaoCampo) Then
                DescricaoCampo = properInfo.Name
            End If

            ' Verifica se está nome campo e a estrutura for igual
            If UCase(propriedadeSistema.NomeCampo) = UCase(properInfo.Name) Then
                ' Validar campo obrigatorio, os que não permite nulo
                If propriedadeSistema.PermiteNulo = False Then
                    ' Validar campo conforme o tipo
                    Select Case UCase(propriedadeSistema.TipoCampo)
                        ' A required text field fails when empty. Otherwise it is rewritten on the
                        ' entity through TrocarCaracteresEspeciais before the length check below,
                        ' so the length is measured on the replaced text.
                        Case "VARCHAR", "CHAR", "NVARCHAR"
                            ' Verificar se os campos da entidade estão com valor e é Varchar ou char
                            If String.IsNullOrEmpty(properInfo.GetValue(entity, Nothing)) Then
                                resultado.AddMensagem(String.Format("O campo '{0}' deve ser preenchido", DescricaoCampo))
                                ' Sucesso is only ever set to False here. The caller sets its
                                ' starting value.
                                resultado.Sucesso = False
                            Else
                                ' Varchar pode aceitar carateres especiaos, retira caso tenha o simbolo & 
                                valor = properInfo.GetValue(entity, Nothing)
                                valor = MetodosGerais.TrocarCaracteresEspeciais(valor)
                                properInfo.SetValue(entity, valor, Nothing)
                            End If

                        ' Required numbers fail only when Nothing or below zero, so 0 passes and
                        ' -1 is reported.
                        Case "INTEGER", "SMALLINT", "INT", "TINYINT", "NUMERIC", "BIT"
                            ' Verificar se os campos da entidade estão com valor e é Int
                            ' Caso seja um valor int e no banco foi definido para não permite nulo 
                            If properInfo.GetValue(entity, Nothing) Is Nothing Or properInfo.GetValue(entity, Nothing) < 0 Then
                                resultado.AddMensagem(String.Format("O campo '{0}' deve ser preenchido", DescricaoCampo))
                                resultado.Sucesso = False
                            End If
                        ' Nothing, or a value equal to "#12:00:00 AM#", is reported as not filled.
                        Case "DATETIME", "DATE"
                            ' Caso seja um campo data e no banco foi definido para não permite nulo
                            If properInfo.GetValue(entity, Nothing) Is Nothing Or properInfo.GetValue(entity, Nothing) = "#12:00:00 AM#" Then
                                resultado.AddMensagem(String.Format("O campo '{0}' deve ser preenchido", DescricaoCampo))
                                resultado.Sucesso = False
                            End If
                    End Select
                Else
                    ' The entity must expose public IsColumnNull and SetColumnNull methods taking
                    ' the property name, or InvokeMember throws MissingMethodException.
                    If classTypeEntity.InvokeMember("IsColumnNull", Reflection.BindingFlags.InvokeMethod, Nothing, entity, {properInfo.Name}) Then
                        classTypeEntity.InvokeMember("SetColumnNull", Reflection.BindingFlags.InvokeMethod, Nothing, entity, {properInfo.Name})
                    End If
                End If

                ' Verifica se o tamanho do campo da entidade é maior do que o estilo no banco de dados
                Select Case UCase(propriedadeSistema.TipoCampo)
                    ' Applies to required and nullable text fields alike. Len of Nothing is 0, so
                    ' a null nullable field passes.
                    Case "VARCHAR", "CHAR", "NVARCHAR"
                        If Len(properInfo.GetValue(entity, Nothing)) > propriedadeSistema.TamanhoCampo Then
                            resultado.AddMensagem(String.Format("O campo '{0}' a quantidade de caracter informada '{1}', verifique ", DescricaoCampo, Len(properInfo.GetValue(entity, Nothing))))
                            resultado.Sucesso = False
                        End If
                End Select

                ' Every non-empty pattern runs, and each one that fails adds its own message, so
                ' one field can report several errors.
                For Each expression As ValidarExpressao In propriedadeSistema.ListaExpressao
                    Dim regEx As Regex = Nothing

                    If Not String.IsNullOrEmpty(expression.Expressao) Then
                        regEx = New Regex(expression.Expressao, RegexOptions.IgnorePatternWhitespace)
                    Else
                        Continue For
                    End If
                    ' Values equal to Nothing under VB comparison, such as an empty string, skip
                    ' the patterns.
                    If Not properInfo.GetValue(entity, Nothing) = Nothing Then
                        Dim myFieldName As String = properInfo.GetValue(entity, Nothing).ToString()
                        ' IsMatch finds a match anywhere in the text unless the pattern carries ^
                        ' and $ itself, as the Codigo_Terr pattern does.
                        If Not regEx.IsMatch(myFieldName, 0) Then
                            resultado.AddMensagem(expression.MessageErro)
                            resultado.Sucesso = False
                        End If
                    End If
                Next
            End If

        Next

    End Sub

    ''' <summary>
    ''' Validar os dados da enidade.
    ''' </summary>
    ''' <param name="entity">Entidade que será validada</param>
    ''' <param name="estrutura">Estrutura da entidade que será validada na entidade</param>
    ''' <param name="resultado">Resultado caso ocorra inconsistência no resultado</param>
    Public Sub ValidarDadosCustomizadoDaEntidade(ByRef entity As TEntidade, ByRef estrutura As TEstruturaEntidade, codigoProcesso As Short, resultado As ResultadoExecucao)

        Dim classTypeEntity = entity.GetType() 'Tipo da entidade

        ' Pegar as informações da estrutura
        Dim myTypeEstrutura = estrutura.GetType().GetProperty("EstruturaValidacaoCustomizada")
        Dim myView As List(Of PropriedadeEntidade) = New List(Of PropriedadeEntidade)()
        Dim myObject2 As Object() = New Object() {codigoProcesso}

        ' Resets Sucesso to True. When run after ValidarDadosEntidade, the earlier False is
        ' replaced, while the earlier messages remain.
        resultado.Sucesso = True

        ' The structure type needs an indexed property named EstruturaValidacaoCustomizada taking
        ' the process code as a Short.
        myView = CType(myTypeEstrutura.GetValue(estrutura, myObject2), List(Of PropriedadeEntidade))

        ' Para cara Campo obrigatório da estrutura
        For Each propriedadeSistema As PropriedadeEntidade In myView

            Dim NomeCampoPesquisar = UCase(propriedadeSistema.NomeCampo)

            ' Verifica se a estrutura exister na Entidade
            Dim properInfo As Reflection.PropertyInfo = classTypeEntity.GetProperties().FirstOrDefault(Function(p) UCase(p.Name) = NomeCampoPesquisar)
            Dim DescricaoCampo = String.Empty

            ' Caso não exista o campo na entidade retorna vazio
            If properInfo Is Nothing Then
                Continue For
            End If

            DescricaoCampo = propriedadeSistema.Descricao
            If String.IsNullOrEmpty(DescricaoCampo) Then
                DescricaoCampo = properInfo.Name
            End If

            ' Overwrites PermiteNulo on the listed rule object for every field. Only
            ' REGCASAMENTO_PF can come back True, so every other custom field is treated as
            ' required.
            propriedadeSistema.PermiteNulo = CampoObrigatorioParaSolteiros(entity, propriedadeSistema.NomeCampo.Trim)

            ' Verifica se está nome campo e a estrutura for igual
            If UCase(propriedadeSistema.NomeCampo) = UCase(properInfo.Name) Then
                ' Validar campo obrigatorio, os que não permite nulo
                If propriedadeSistema.PermiteNulo = False Then
                    ' Validar campo conforme o tipo
                    Select Case UCase(propriedadeSistema.TipoCampo)
                        ' The custom check covers VARCHAR and CHAR only, applies no character
                        ' replacement, and checks length only for required fields.
                        Case "VARCHAR", "CHAR"
                            ' Verificar se os campos da entidade estão com valor e é Varchar ou char
                            If String.IsNullOrEmpty(properInfo.GetValue(entity, Nothing)) Then
                                resultado.AddMensagem(String.Format("O campo '{0}' deve ser preenchido", DescricaoCampo))
                                resultado.Sucesso = False
                            End If

                            If Len(properInfo.GetValue(entity, Nothing)) > propriedadeSistema.TamanhoCampo Then
                                resultado.AddMensagem(String.Format("O campo '{0}' a quantidade de caracter informada '{1}', verifique ", DescricaoCampo, Len(properInfo.GetValue(entity, Nothing))))
                                resultado.Sucesso = False
                            End If

                        ' Numbers and dates are judged by the entity's IsColumnNull rather than by
                        ' the property value.
                        Case "INTEGER", "SMALLINT", "INT", "TINYINT", "NUMERIC", "BIT", "DATETIME", "DATE"
                            ' Caso seja um campo numérico ou data e no banco foi definido para não permite nulo
                            If classTypeEntity.InvokeMember("IsColumnNull", Reflection.BindingFlags.InvokeMethod, Nothing, entity, {properInfo.Name}) Then
                                resultado.AddMensagem(String.Format("O campo '{0}' deve ser preenchido", DescricaoCampo))
                                resultado.Sucesso = False
                            End If

                    End Select
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns True only for REGCASAMENTO_PF, when ESTCIV_PF equals 1 and UNIAOESTAVEL_PF is absent
    ''' or false. Any exception gives False, which leaves the field required.
    ''' </summary>
    Private Function CampoObrigatorioParaSolteiros(ByRef entity As TEntidade, NomeCampo As String) As Boolean
        Try
            If UCase(NomeCampo) <> UCase("REGCASAMENTO_PF") Then
                Return False
            End If

            Dim classTypeEntity = entity.GetType() 'Tipo da entidade

            ' Verifica se a estrutura exister na Entidade
            Dim properInfoEstado_Civil As Reflection.PropertyInfo = classTypeEntity.GetProperties().FirstOrDefault(Function(p) UCase(p.Name) = "ESTCIV_PF")
            Dim properInfoUniaoEstavel As Reflection.PropertyInfo = classTypeEntity.GetProperties().FirstOrDefault(Function(p) UCase(p.Name) = "UNIAOESTAVEL_PF")
            Dim UniaoEstavel As Boolean = False

            If properInfoUniaoEstavel IsNot Nothing Then
                UniaoEstavel = CBool(properInfoUniaoEstavel.GetValue(entity, Nothing))
            End If

            'Solteiros
            If Not properInfoEstado_Civil Is Nothing And UniaoEstavel = False Then
                If (properInfoEstado_Civil.GetValue(entity, Nothing) = 1) Then
                    Return True
                End If

            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Verifica se existe campo customizado como obrigatorio, o método somente retornar verdadeiro se existir campos
    ''' </summary>
    ''' <param name="nomeTabela">Tabela que será pesquisado os campos customizados</param>
    ''' <param name="codigoProcesso">Código do processo do usando</param>
    Public Function VerificarExistenciaCamposObrigatoriosValidacaoCustomizada(nomeTabela As String, codigoProcesso As Short) As Boolean
        ' True only when at least one custom field is listed for the table and process. Lookup
        ' errors propagate unchanged.
        Dim estruturaEntidade As New EstruturaEntidade
        Dim estruturaValidacaoEntidade = New List(Of PropriedadeEntidade)

        Try
            estruturaValidacaoEntidade = estruturaEntidade.BuscarListaDeCamposCustomizado(nomeTabela, codigoProcesso)
        Catch ex As Exception
            Throw
        End Try

        Return estruturaValidacaoEntidade.Count > 0

    End Function
End Class
