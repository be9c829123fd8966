'Array que possibilita ter chaves acima de Zero, que é o minimo configurado no VB.NET é possivel ter um array com valores negativos para mais de uma dimensão
Public Class XArrayNet

    ''' <summary>
    ''' Keys are positions as text, "-1" for one dimension and "1,2" for two. Positions never
    ''' written have no entry.
    ''' </summary>
    Private Valores As New Dictionary(Of String, Object)
    ''' <summary>
    ''' Empty until ReDim runs, so any access before that throws.
    ''' </summary>
    Private Chaves As New List(Of Dimensoes)

    Protected Class Dimensoes

        Public Property Numero() As Integer
        Public Property Minimo() As Integer
        Public Property Maximo() As Integer

    End Class

    'Pega a quantidade de elementos de determianda dimensão.
    Public Function UpperBound(dimensao As Integer) As Integer
        ' dimensao is 1-based and the result is the maximum index, not a count. After ReDim(-1,
        ' 2), UpperBound(1) is 2.
        Return Chaves(dimensao - 1).Maximo
    End Function
    'Retorna o total de dimensões do array
    Public Function TotalDimensoes() As Integer
        Return Chaves.Count
    End Function

    'redefinição de dimensões. Cada dimensão deve possuir os valores mínimo e máximo (vaor 0 para a dimensão. ex ReDim(-1, 2)
    ' para incluir mais de uma posição: ReDim(-1, 2,-1,2)
    '
    'ATENÇÃO: quando o ReDim é usado depois que os dados já foram inclusos no array, é desfeito qualquer valor associado.
    Public Sub [ReDim](ParamArray tamanho() As Integer)

        'validação dos dados informados - a quantidade de números informados deve ser par, para que a cada dimensão esteja acompanhada dos valores Minimo e Máximo
        If tamanho.Length Mod 2 <> 0 Then
            Throw New Exception("Dimensão do array .NET inválido.")
        End If

        'monta o vetor de retorno

        Dim qtdeDims As Integer = tamanho.Length / 2

        'verifica se foi passado mais de 2 dimensões':
        If qtdeDims > 2 Then
            ' Value takes at most two positions, so a third dimension could not be addressed.
            Throw New Exception("Não foi implementado para mais de duas dimenções")
        End If
        Dim DimRedefinido As Dimensoes
        Dim pos As Integer
        ' Computed before Chaves is replaced, so it compares the old dimension count with the new
        ' one.
        Dim DimVaiZerar As Boolean = Chaves.Count <> qtdeDims


        Chaves = New List(Of Dimensoes)
        ' Monta a estrutura com os valores minimo e máximo enviados em parámetro
        For ix = 0 To qtdeDims - 1
            pos = ix * 2

            DimRedefinido = New Dimensoes
            DimRedefinido.Numero = ix
            DimRedefinido.Minimo = tamanho(pos)
            DimRedefinido.Maximo = tamanho(pos + 1)

            ' A minimum above the maximum leaves no valid position, so all values are dropped.
            If DimRedefinido.Minimo > DimRedefinido.Maximo Then
                DimVaiZerar = True
            End If

            'adiciona o elemento
            Chaves.Add(DimRedefinido)
        Next


        'trantando os dados existentes no array. Exclui os valores que não estão dentre os valores minimo e máximos informados.
        If DimVaiZerar Then
            ' simplifica o limpar todos os itens do array e começar novamente com o valor redimensionado
            Valores = New Dictionary(Of String, Object)
            Exit Sub
        End If

        'validar os valores existentes
        For ixValor = Valores.Count - 1 To 0 Step -1

            ' Entries are walked from last to first, so a removal does not shift entries still to
            ' be checked.
            Try 'tenta validar valor informado do array

                ' After ReDim(0, 5) then ReDim(2, 5), keys "0" and "1" fail validation and are
                ' removed in Catch, while "2" to "5" stay.
                Dim itensVetor() As String = Valores.Keys(ixValor).Split(",")
                Dim vetorValores(itensVetor.Length - 1) As Integer
                For ixValoresChave = 0 To itensVetor.Length - 1
                    vetorValores(ixValoresChave) = itensVetor(ixValoresChave)
                Next
                ValidaValorInformado(vetorValores)

                'não deu erro: valor informado dentro do conjunto indicado em chave
            Catch
                'valor informado não é valido em dimensão
                Valores.Remove(Valores.Keys(ixValor))
            End Try

        Next


    End Sub

    'indica ou emite valor para a posição informada
    Default Public Property Value(ByVal pos1 As Integer, Optional ByVal pos2 As Integer = -1) As Object
        Get
            Dim retorno As Object

            'validação da chave na lista de valores
            Dim chave As String
            If SemSegundaPosicao(pos2) Then
                chave = pos1
                ValidaValorInformado(pos1)
            Else
                chave = pos1 & "," & pos2
                ValidaValorInformado(pos1, pos2)
            End If
            If Valores.ContainsKey(chave) Then
                retorno = Valores.Item(chave)
            Else
                retorno = Nothing
            End If
            Return retorno
        End Get
        Set(ByVal Value As Object)
            Dim chave As String

            '' validação da chave
            If SemSegundaPosicao(pos2) Then
                chave = pos1
                ValidaValorInformado(pos1)
            Else
                chave = pos1 & "," & pos2
                ValidaValorInformado(pos1, pos2)
            End If

            ' trata inclusão do valor
            If Valores.ContainsKey(chave) Then
                Valores.Item(chave) = Value
            Else
                Valores.Add(chave, Value)
            End If


        End Set
    End Property

    ' pos2 = -1 means no second position, so Value(1, -1) uses key "1", unless the second
    ' dimension allows -1.
    Private Function SemSegundaPosicao(ByVal pos2 As Integer) As Boolean
        Return pos2 = -1 AndAlso (Chaves.Count < 2 OrElse Chaves(1).Minimo > -1 OrElse Chaves(1).Maximo < -1)
    End Function

    'Validação do valor informado. Os valores informados devem estar dentro dos limites já determinados para todas as dimensões
    Private Sub ValidaValorInformado(ByVal ParamArray posicoes() As Integer)
        'validar a quantidade de posições informadas deve ser igual a quantidade de dimensões 
        Dim validado = True
        ' Fewer positions than dimensions still pass. On a two-dimensional array, Value(1) checks
        ' only the first bounds.
        Dim qtdeValores As Integer = posicoes.Length

        'verifica se a quantidade de dimensões no vetor é igual a informada.
        If (Chaves.Count = 0 AndAlso qtdeValores > 0) OrElse (Chaves.Count < qtdeValores) Then
            Throw New Exception("A quantidade de dimenções do vetor é diferente de quantidade informada.")
        End If

        ' valira se o valor informado está de dentre da dimensão. menor que o valor minimo ou maior que o valor maximos deve ser considerado falso
        For ix = 0 To qtdeValores - 1
            ' Bounds are inclusive. With -1 and 2, positions -1 through 2 pass.
            If Chaves(ix).Minimo > posicoes(ix) OrElse Chaves(ix).Maximo < posicoes(ix) Then
                validado = False
            End If
        Next

        'valor informado fora dos limites de alguma dimensão: erro
        If Not validado Then
            Throw New Exception("O valor informado nas dimensões é menor ou maior que o valor definido para cada dimensão.")
        End If


    End Sub


End Class
