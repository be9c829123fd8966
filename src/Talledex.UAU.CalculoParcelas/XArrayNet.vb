''' <summary>
''' Sparse array of one or two dimensions with any lower and upper bounds. Values live in a
''' dictionary keyed by the position as text, and positions never set read back as Nothing.
''' </summary>
Public Class XArrayNet

#Region "Declarações da classe"

    Protected Class Dimensoes
        Public Property Numero As Integer
        Public Property Minimo As Integer
        Public Property Maximo As Integer
    End Class

    Private Chaves As List(Of XArrayNet.Dimensoes)
    Private Valores As Dictionary(Of String, Object)

#End Region

#Region "Construtores"

    Public Sub New()
        Me.Valores = New Dictionary(Of String, Object)
        Me.Chaves = New List(Of XArrayNet.Dimensoes)
    End Sub

#End Region

#Region "Propriedades"

    ''' <summary>
    ''' Retorna o valor de uma posição no array.
    ''' No caso de array de dimenção 2, a primeira posição informada corresponde às linhas
    ''' e a segunda à coluna.
    ''' </summary>
    ''' <param name="pos1">Linha ou a posição de uma coluna se o array for uma dimenção.</param>
    ''' <param name="pos2">Coluna do array.</param>
    ''' <returns>Valor contido na posição informada.</returns>
    Default Public Property Value(ByVal pos1 As Integer, Optional ByVal pos2 As Integer = -1) As Object
        Get
            Dim d1 As Object, Chave As String
            ' A pos2 of -1 means one-dimensional access, so -1 can never address a column.
            ' Position (3) uses key "3" and position (3, 7) uses key "3,7".
            If pos2 = -1 Then
                Chave = pos1
                ValidaValorInformado(pos1)
            Else
                Chave = pos1 & "," & pos2
                ValidaValorInformado(pos1, pos2)
            End If
            ' A position inside the bounds that was never assigned returns Nothing instead of
            ' raising an error.
            If Valores.ContainsKey(Chave) Then
                d1 = Valores(Chave)
            Else
                d1 = Nothing
            End If
            Return d1
        End Get
        Set(ByVal value As Object)
            Dim Chave As String
            If pos2 = -1 Then
                Chave = pos1
                ValidaValorInformado(pos1)
            Else
                Chave = pos1 & "," & pos2
                ValidaValorInformado(pos1, pos2)
            End If
            If Valores.ContainsKey(Chave) Then
                Valores.Item(Chave) = value
            Else
                Valores.Add(Chave, value)
            End If
        End Set
    End Property

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Dimensiona a quantidade e os limites para acesso aos dados no 
    ''' array.
    ''' </summary>
    ''' <param name="tamanho">Pares de valores correspondendo ao limite inferior e superior de cada dimenção do array.</param>
    Public Sub [ReDim](ByVal ParamArray tamanho() As Integer)
        ' Arguments come in lower/upper pairs. ReDim(1, 5) gives one dimension 1..5, and ReDim(0,
        ' 2, 1, 4) gives rows 0..2 and columns 1..4.
        If tamanho.Length Mod 2 <> 0 Then
            Throw New Exception("Dimensão do array .NET inválido.")
        End If
        Dim qtd As Integer = tamanho.Length / 2
        If qtd > 2 Then
            Throw New Exception("Não foi implementado para mais de duas dimenções")
        End If
        ' All stored values are discarded when the number of dimensions changes or any pair has
        ' its lower bound above its upper bound.
        Dim Index As Integer, dim1 As XArrayNet.Dimensoes, rmpt As Boolean = Not Me.Chaves.Count = qtd
        Me.Chaves = New List(Of XArrayNet.Dimensoes)
        For i As Integer = 0 To qtd - 1
            Index = i * 2
            dim1 = New XArrayNet.Dimensoes
            dim1.Numero = i
            dim1.Minimo = tamanho(Index)
            dim1.Maximo = tamanho(Index + 1)
            If dim1.Minimo > dim1.Maximo Then
                rmpt = True
            End If
            Me.Chaves.Add(dim1)
        Next
        If rmpt Then
            Me.Valores = New Dictionary(Of String, Object)
        Else
            ' Walks backwards because entries are removed by position inside the loop. A key that
            ' fails to parse or falls outside the new bounds is dropped. For example, ReDim(1, 5)
            ' followed by ReDim(1, 3) drops keys "4" and "5" and keeps "1" to "3".
            For i As Integer = Me.Valores.Count - 1 To 0 Step -1
                Try
                    Dim chave As String = Me.Valores.Keys.ElementAtOrDefault(i)
                    Dim inteiros() As String, inteiros2(chave.Split(",").Length - 1) As Integer
                    inteiros = chave.Split(",")

                    For n As Integer = 0 To inteiros.Length - 1
                        inteiros2(n) = CType(inteiros(n), Integer)
                    Next
                    Me.ValidaValorInformado(inteiros2)
                Catch ex As Exception
                    Me.Valores.Remove(Me.Valores.Keys.ElementAtOrDefault(i))
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Retorna o maior valor possível de um dimensão.
    ''' </summary>
    ''' <param name="dimensao">Dimensão que se deseja obter o valor máximo.</param>
    ''' <returns>Valor máximo permitido para o dimensão informada.</returns>
    Public Function UpperBound(ByVal dimensao As Integer) As Integer
        ' dimensao starts at 1. A value of 0, or one above TotalDimensoes, makes the list lookup
        ' throw.
        Return Me.Chaves.Item(dimensao - 1).Maximo
    End Function

    Public Function TotalDimensoes() As Integer
        ' Zero before the first ReDim.
        Return Me.Chaves.Count
    End Function

#End Region

#Region "Métodos privados"

    Private Sub ValidaValorInformado(ByVal ParamArray posicoes() As Integer)
        Dim valido As Boolean = True, TotalDimenoes As Integer = posicoes.Length

        'Caso a quantidade de dimenções é zero ou a quantidade de dimenções informadas for maior
        'que a quanidade pré-definida, deve ser apresentada a mensagem de erro.
        If (Chaves.Count = 0 AndAlso TotalDimenoes > 0) OrElse (Chaves.Count < TotalDimenoes) Then
            Throw New Exception("A quantidade de dimenções do vetor é diferente de quantidade informada.")
        End If

        ' When fewer positions are given than there are dimensions, only the leading dimensions
        ' are checked.
        For i As Integer = 0 To TotalDimenoes - 1
            If Chaves.Item(i).Minimo > posicoes(i) OrElse Chaves.Item(i).Maximo < posicoes(i) Then
                valido = False
            End If
        Next
        If Not valido Then
            Throw New Exception("O valor informado nas dimensões é menor ou maior que o valor definido para cada dimensão.")
        End If
    End Sub

#End Region

End Class
