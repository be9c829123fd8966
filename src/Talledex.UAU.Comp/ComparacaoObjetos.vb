Imports System.Collections.Generic
Imports System.Linq
Imports System.Text
Imports System.DirectoryServices
Imports System.Data.SqlClient
Imports System.Data
Imports System.Reflection
Imports System.Linq.Expressions
Imports UAU.DAL
Imports UAU.DAL.TORCAMENTOS

''' <summary>
''' Comparação de Objetos
''' </summary>
Public Class ComparacaoObjetos
    ''' <summary>
    ''' Define os tipos que serão considerados como base para verificação de igualdade
    ''' </summary>
    Public Shared ReadOnly Property TiposPrimitivos As String()
        Get
            ' Matched against GetType().ToString(), so names must be exact; enums are tested
            ' separately. Nullable(Of T) properties don't match and go through the recursive call,
            ' where the boxed value shows as T or Nothing.
            Return New String() {"System.SByte", "System.String", "System.Decimal", "System.Int32", "System.DateTime",
                                 "System.Boolean", "System.Byte", "System.Char", "System.Double", "System.Int64",
                                 "System.Int16", "System.UInt16", "System.UInt32", "System.UInt64", "System.Single"}
        End Get
    End Property


    ''' <summary>
    ''' Método responsável por comparar as propriedades de dois objetos novo/origem, com parâmetro de lista de campos a ignorar, selecionando somente
    ''' o buscando somente propriedades baseadas no array tiposPrimitivos
    ''' </summary>
    ''' <param name="objetoNovo">Novo objeto</param>
    ''' <param name="objetoOrigem">Objeto de banco</param>
    ''' <param name="listaCamposIgnorar">Lista de campos que deve ser ignorados no momento da comparação</param>
    ''' <returns>
    ''' True - quando os objetos são diferentes
    ''' False - quando os objetos são iguais
    ''' </returns>
    Public Shared Function ComparaPropriedadesDosObjetosComListaAIgnorar(ByVal objetoNovo As Object, ByVal objetoOrigem As Object, Optional ByVal listaCamposIgnorar As List(Of String) = Nothing) As Boolean

        Try
            Dim returnoValidacaoPreenchimentoInstanciasNula As Boolean
            ' When either side is empty the answer is final here and the ByRef value holds it.
            If ValidarPreenchimentoInstancias(objetoNovo, objetoOrigem, returnoValidacaoPreenchimentoInstanciasNula) = False Then
                'Caso tenha retornado erros na função de comparação, retorna era
                Return returnoValidacaoPreenchimentoInstanciasNula
            End If

            'Verifica se o tipo do objeto (ex: entrada como parâmetro int32) ou se o tipo do objeto for um coleção genérica (ex: List(of ObjEntidade))
            If TiposPrimitivos.Contains(objetoNovo.GetType.ToString()) OrElse objetoNovo.GetType().IsEnum Then
                'Se é uma primitiva compara os valores, caso sejam diferentes, não é preciso comparar mais nada, retorna True
                If objetoNovo <> objetoOrigem Then
                    Return True
                Else
                    ComparaPropriedadesDosObjetosComListaAIgnorar = False
                End If
            ElseIf objetoNovo.GetType().IsGenericType Then
                ' Count and the indexer are late-bound, so a generic type must expose both; items
                ' are paired by position, so the same items in another order count as a change.
                Dim countLocNovo As Integer
                Dim countLocOrigem As Integer

                'Verifica as quantidades
                If objetoNovo.Count <> objetoOrigem.Count Then
                    Return True
                Else
                    countLocNovo = CType(objetoNovo.Count, Integer)

                    For Each itemnovo In objetoNovo
                        If countLocOrigem <= countLocNovo Then
                            If ComparaPropriedadesDosObjetosComListaAIgnorar(itemnovo, objetoOrigem(countLocOrigem), listaCamposIgnorar) = True Then
                                Return True
                            Else
                                countLocOrigem += 1
                            End If
                        End If
                    Next

                End If
                ComparaPropriedadesDosObjetosComListaAIgnorar = False
            Else
                'Percorre as propriedades e seus valores
                For Each prop As PropertyInfo In objetoNovo.[GetType]().GetProperties()
                    Dim nameProp As String
                    nameProp = prop.Name
                    'check se é vazio ou, se não é vazio, check se a o campo enviado não possui na lista dos campos a ignorar
                    If IsNothing(listaCamposIgnorar) OrElse (Not listaCamposIgnorar.Contains(prop.Name)) Then
                        ' Properties come from the new object's type and are read from the origin
                        ' with the same PropertyInfo, so the origin must be that type or a
                        ' subtype, or GetValue throws.
                        Dim valorLocalNovo As Object = GetValueItem(objetoNovo, prop)
                        Dim valorLocalOrigem As Object = GetValueItem(objetoOrigem, prop)
                        'Se é uma primitiva compara os valores, caso sejam diferente, não é preciso comparar mais nada, retorna True
                        If TiposPrimitivos.Contains(prop.PropertyType.ToString()) OrElse prop.PropertyType.IsEnum Then
                            ' Late-bound <> treats Nothing as the other side's default, so Nothing
                            ' against "" or 0 is not reported as a change here.
                            If valorLocalNovo <> valorLocalOrigem Then
                                Return True
                            Else
                                Continue For
                            End If
                        Else
                            'caso não seja uma primitiva e não seja uma lista, faz a mesma verificação anterior, porém passando como parâmetro os objetos que contem as propriedades/valores
                            If ComparaPropriedadesDosObjetosComListaAIgnorar(valorLocalNovo, valorLocalOrigem, listaCamposIgnorar) Then
                                Return True
                            Else
                                Continue For
                            End If
                        End If
                    End If
                Next
                ComparaPropriedadesDosObjetosComListaAIgnorar = False
            End If

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método que compara se tem propriedades alteradas em objetos generico sendo o objetoNovo (objeto que ainda não foi salvo em banco )
    ''' e objetoOrigem (objeto que representa o save do banco)
    ''' </summary>
    ''' <param name="objetoNovo">Novo objeto</param>
    ''' <param name="objetoOrigem">Objeto de banco</param>
    ''' <param name="listaCamposAComparar">Lista explicita de campos a ser comparada, ou seja, os campos fora da lista não serão validados</param>
    ''' <returns>
    ''' Retorna uma string contendo as propriedades que foram alteradas, esta string possi o formato: nomeDescrição campo|Valor anterior|Valor Atual
    ''' </returns>
    Public Shared Function ComparaPropriedadesAlteradasDosObjetosComListaAComparar(ByVal objetoNovo As DAL.Info, ByVal objetoOrigem As DAL.Info, ByVal listaCamposAComparar As List(Of String)) As String

        Try
            Dim stringPropriedades As String = ""
            Dim nomeCampo As String
            Dim valorLocalNovo As Object
            Dim valorLocalOrigem As Object

            'Percorre as propriedades e seus valores
            For Each prop As PropertyInfo In objetoNovo.[GetType]().GetProperties()
                nomeCampo = prop.Name
                'check se o campo enviado está na lista dos campos a comparar
                If (listaCamposAComparar.Contains(prop.Name)) Then
                    ' The explicit IsNothing tests in the next condition catch a value set or
                    ' cleared, which <> alone misses because late binding treats Nothing as "" or
                    ' 0.
                    valorLocalNovo = GetValueItem(objetoNovo, prop)
                    valorLocalOrigem = GetValueItem(objetoOrigem, prop)

                    'Verifica se os valores são diferentes ou se apenas um deles está vazio
                    If valorLocalOrigem <> valorLocalNovo OrElse (IsNothing(valorLocalOrigem) And Not IsNothing(valorLocalNovo)) OrElse (Not IsNothing(valorLocalOrigem) And IsNothing(valorLocalNovo)) Then
                        'Caso qualquer um dos dois valores esteja vazio, exibir "(vazio)"
                        If IsNothing(valorLocalNovo) Then
                            valorLocalNovo = "(vazio)"
                        Else
                            ' Booleans show as Sim/Não; other values use their default text
                            ' conversion when concatenated.
                            If prop.PropertyType = GetType(Boolean) Then
                                valorLocalNovo = IIf(valorLocalNovo = True, "Sim", "Não")
                            End If
                        End If

                        If IsNothing(valorLocalOrigem) Then
                            valorLocalOrigem = "(vazio)"
                        Else
                            If prop.PropertyType = GetType(Boolean) Then
                                valorLocalOrigem = IIf(valorLocalOrigem = True, "Sim", "Não")
                            End If
                        End If

                        'Concatenar mudanças de valores da tela
                        stringPropriedades = stringPropriedades & IIf(stringPropriedades <> "", (";" & nomeCampo & "|" & valorLocalOrigem & "|" & valorLocalNovo), (nomeCampo & "|" & valorLocalOrigem & "|" & valorLocalNovo))
                    End If
                End If
            Next

            ComparaPropriedadesAlteradasDosObjetosComListaAComparar = stringPropriedades
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função que valida se as instâncias estão vazias ou preenchidas a fim de
    ''' retornar seu valor
    ''' </summary>
    ''' <param name="objetoNovo">Objeto novo</param>
    ''' <param name="objetoOrigem">Objeto original de banco</param>
    ''' <param name="retorno">Retorno caso os dois estejam nulos ou um deles esteja nulo</param>
    ''' <returns>Se instância é nula ou preenchida</returns>
    Private Shared Function ValidarPreenchimentoInstancias(ByVal objetoNovo As Object, ByVal objetoOrigem As Object, ByRef retorno As Boolean) As Boolean
        Try

            'São iguais deve retornar não encontrando diferença caso os dois esteja vazio
            'Se um estiver vazio, já retorna dizendo que há diferença entre os dois. 
            'Caso nenhum esteja nula deve continuar a verificação
            Dim objetoNovoIsNull As Boolean = False
            Dim objetoOrigemIsNull As Boolean = False
            objetoNovoIsNull = ValidaInstanciaNulas(objetoNovo)
            objetoOrigemIsNull = ValidaInstanciaNulas(objetoOrigem)

            If objetoNovoIsNull = False And objetoOrigemIsNull = False Then
                Return True
            Else
                If objetoNovoIsNull And objetoOrigemIsNull Then
                    retorno = False
                    Return False
                Else
                    retorno = True
                    Return False
                End If
            End If
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que serve para validação se a instância enviada foi preenchida ou não, caso esteja vazia 
    ''' a instância retorna verdadeiro, caso contrário retornará falso.
    ''' </summary>
    ''' <param name="instancia">Instância para validação de valores nulos ou instâncias vazias</param>
    ''' <returns>
    ''' True - Quando a instância esta vazia
    ''' False - Quando a instãncia está preenchida
    ''' </returns>
    Private Shared Function ValidaInstanciaNulas(ByVal instancia As Object) As Boolean
        Try
            Dim instanciaIsNull As Boolean = False

            If IsNothing(instancia) Then
                instanciaIsNull = True
            ElseIf instancia.GetType().IsGenericType Then
                If instancia.Count = 0 Then
                    instanciaIsNull = True
                End If
            End If

            Return instanciaIsNull
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o valor da propriedade de um determinado item
    ''' </summary>
    ''' <param name="item">Item da coleção a ser avaliado</param>
    ''' <param name="prop">Propriedade do item a ser retornada o valor</param>
    Private Shared Function GetValueItem(ByVal item As Object, ByVal prop As PropertyInfo) As Object
        Try
            If item.GetType().BaseType.Equals(GetType(DAL.Info)) AndAlso item.IsColumnNull(prop.Name) Then
                Return Nothing
            End If

            Return prop.GetValue(item, Nothing)
        Catch ex As InvalidOperationException
            Return Nothing
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que compara se tem propriedades alteradas em objetos generico sendo o objetoNovo (objeto que ainda não foi salvo em banco )
    ''' e objetoOrigem (objeto que representa o save do banco)
    ''' </summary>
    ''' <param name="objetoNovo">Novo objeto</param>
    ''' <param name="objetoOrigem">Objeto de banco</param>
    ''' <param name="dicCamposAComparar">Saber quais campos se deve comparar entre o objeto novo e origem e exibir o nome da descrição do objeto</param>
    ''' <param name="simboloQuebraLinha">Em alguns sistemas o componente Grid/DevGrid possui um bug, que não respeita o enter, o "\r\n", com esse parâmetro pode-se informar como o sistema deve nomear a quebra de linha</param>
    Public Shared Function ComparaPropriedadesAlteradasDosObjetosDicionario(ByVal objetoNovo As Object, ByVal objetoOrigem As Object, ByVal dicCamposAComparar As Dictionary(Of String, String), Optional ByVal simboloQuebraLinha As String = vbCrLf, Optional ByVal quantidadeCaracteresDescricao As Integer = 30, Optional ByVal removerHoraZeradaCampoData As Boolean = False) As String
        Dim sb As New StringBuilder
        Dim nomeCampo As String
        Dim valorLocalNovo As Object
        Dim valorLocalOrigem As Object

        Try
            'Percorre as propriedades e seus valores
            For Each prop As PropertyInfo In objetoNovo.[GetType]().GetProperties()
                nomeCampo = prop.Name
                'check se o campo enviado está no dicionário dos campos a comparar
                If (dicCamposAComparar.ContainsKey(prop.Name)) Then
                    valorLocalNovo = GetValueItem(objetoNovo, prop)
                    valorLocalOrigem = GetValueItem(objetoOrigem, prop)

                    If Not String.IsNullOrEmpty(dicCamposAComparar(prop.Name)) Then
                        nomeCampo = dicCamposAComparar(prop.Name)
                    End If

                    ' Cutting before the padding below keeps every label exactly
                    ' quantidadeCaracteresDescricao characters wide, so the values line up.
                    If nomeCampo.Length > quantidadeCaracteresDescricao Then
                        nomeCampo = nomeCampo.Substring(0, quantidadeCaracteresDescricao)
                    End If

                    'Verifica se os valores são diferentes ou se apenas um deles está vazio
                    If (valorLocalOrigem <> valorLocalNovo OrElse (IsNothing(valorLocalOrigem) And Not IsNothing(valorLocalNovo)) OrElse (Not IsNothing(valorLocalOrigem) And IsNothing(valorLocalNovo))) Then
                        'Caso qualquer um dos dois valores esteja vazio, exibir "(vazio)"
                        If IsNothing(valorLocalNovo) Then
                            valorLocalNovo = "(vazio)"
                        ElseIf (prop.PropertyType = GetType(Boolean)) Then
                            valorLocalNovo = IIf(valorLocalNovo = True, "Sim", "Não")
                        ElseIf (prop.PropertyType = GetType(Date)) Then
                            ' Both 30/12/1899 and Date.MinValue are shown as (vazio). The text
                            ' match depends on the current culture's short date pattern being
                            ' dd/MM/yyyy.
                            If DirectCast(valorLocalNovo, Date).ToShortDateString = "30/12/1899" OrElse valorLocalNovo = Date.MinValue Then
                                valorLocalNovo = "(vazio)"
                            ElseIf removerHoraZeradaCampoData = True Then
                                valorLocalNovo = DirectCast(valorLocalNovo, Date).ToShortDateString
                            End If
                        End If

                        If IsNothing(valorLocalOrigem) Then
                            valorLocalOrigem = "(vazio)"
                        ElseIf (prop.PropertyType = GetType(Boolean)) Then
                            valorLocalOrigem = IIf(valorLocalOrigem = True, "Sim", "Não")
                        ElseIf (prop.PropertyType = GetType(Date)) Then
                            If DirectCast(valorLocalOrigem, Date).ToShortDateString = "30/12/1899" OrElse valorLocalOrigem = Date.MinValue Then
                                valorLocalOrigem = "(vazio)"
                            ElseIf removerHoraZeradaCampoData = True Then
                                valorLocalOrigem = DirectCast(valorLocalOrigem, Date).ToShortDateString
                            End If
                        End If

                        'Concatena mudanças de valores da tela
                        sb.AppendFormat("{0}{1}:{2}|{1}:{3}", IIf(sb.Length = 0, "", simboloQuebraLinha), nomeCampo.PadRight(quantidadeCaracteresDescricao, CChar(Space(1))), valorLocalOrigem, valorLocalNovo)
                    End If
                End If
            Next

            ComparaPropriedadesAlteradasDosObjetosDicionario = sb.ToString
        Catch
            Throw
        End Try
    End Function

End Class
