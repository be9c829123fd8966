' Keeps a table of named numeric values, each keyed by a non-empty string, and can spread an
' amount over the entries in proportion to their values. The add, remove, update and lookup
' methods each reject an empty key and report success as a Boolean instead of throwing. SomaValor
' feeds both proportional methods: each computes the share of every entry, rounds it to the
' requested decimals, then pushes any rounding leftover onto a single entry. All methods share the
' one Hashtable, which the ListaEntidade property also hands out and replaces directly.
Option Strict Off
Option Explicit On

<ComClass()>
Public Class GerirListaEntidade

    ''' <summary>
    ''' Maps each key to its Double value; the proportional methods treat a Nothing table as empty.
    ''' </summary>
    Private listaEntidadeValue As Hashtable

    Sub New()
        'Faz a inicialização das variáveis    
        listaEntidadeValue = New Hashtable
    End Sub

    ''' <summary>
    ''' Returns False without changing anything when the key is empty or already present, so an
    ''' existing value is never overwritten here; AtualizarEntidade is the way to change one.
    ''' </summary>
    Function AdicionarEntidade(ByVal chave As String, ByVal valor As Double) As Boolean

        Dim Comando As String

        'Defini qual será o comando executado
        Comando = chave

        If Not Comando = "" And listaEntidadeValue.ContainsKey(Comando) = False Then

            AdicionarEntidade = True

            'Adiciona o comando executado em uma hashtable
            listaEntidadeValue.Add(Comando, valor)
        Else
            AdicionarEntidade = False
        End If

    End Function

    ''' <summary>
    ''' Returns False when the key is empty or absent, so removing a missing entry is not an error.
    ''' </summary>
    Function RemoverEntidade(ByVal chave As String) As Boolean

        Dim Comando As String

        'Defini qual será o comando executado
        Comando = chave

        If Not Comando = "" And listaEntidadeValue.ContainsKey(Comando) = True Then

            RemoverEntidade = True

            'Remove o comando executado da hashtable
            listaEntidadeValue.Remove(Comando)
        Else
            RemoverEntidade = False
        End If

    End Function

    ''' <summary>
    ''' Only replaces a value whose key already exists; an unknown key gives False and is not added.
    ''' </summary>
    Function AtualizarEntidade(ByVal chave As String, ByVal valor As Double) As Boolean

        Dim Comando As String

        'Defini qual será o comando executado
        Comando = chave

        If Not Comando = "" And listaEntidadeValue.ContainsKey(Comando) = True Then

            'Remove a entidade já armazenada e adicionando novamente, 
            'com esta posição os dados fiquem armazenados sequencialmente.
            listaEntidadeValue.Remove(Comando)
            listaEntidadeValue.Add(Comando, valor)
            AtualizarEntidade = True
        Else
            AtualizarEntidade = False
        End If

    End Function

    ''' <summary>
    ''' When this returns False the ByRef valor is left as the caller passed it, so callers must
    ''' check the result before using it.
    ''' </summary>
    Function ObterValor(ByVal chave As String, ByRef valor As Double) As Boolean

        Dim Comando As String

        'Defini qual será o comando executado
        Comando = chave

        If Not Comando = "" And listaEntidadeValue.ContainsKey(Comando) = True Then

            valor = listaEntidadeValue.Item(Comando)

            ObterValor = True
        Else
            ObterValor = False
        End If
    End Function

    ''' <summary>
    ''' Adds every stored value into soma; an empty table leaves soma at 0 and returns False.
    ''' </summary>
    Function SomaValor(ByRef soma As Double) As Boolean

        Dim chave As Object

        soma = 0

        If listaEntidadeValue.Count > 0 Then
            For Each chave In listaEntidadeValue.Keys
                soma = soma + listaEntidadeValue.Item(chave)
            Next

            SomaValor = True
        Else
            SomaValor = False
        End If

    End Function

    Function LimparEntidades() As Boolean

        'Apaga a coleção de parametros
        listaEntidadeValue.Clear()

        LimparEntidades = True
    End Function

    Function ContaEntidades() As Integer
        Return listaEntidadeValue.Count
    End Function

#Region " Objetos Públicos "

    ' @desc:    Retorna um ponteiro para a HashTable onde estão os comandos adicionados.
    ' @return   HashTable: Coleção que armazena os comandos adicionados    
    Property ListaEntidade() As Hashtable

        Get
            ' Hands out the stored Hashtable itself, so changes a caller makes to it show up in
            ' every method of this object.
            Return listaEntidadeValue
        End Get
        Set(ByVal Value As Hashtable)
            listaEntidadeValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Splits valor across the entries by weight and returns the shares in a new
    ''' GerirListaEntidade, leaving this table untouched. With values 1, 1 and 1, valor 10 and
    ''' precisao 2, each share is 3.33, their sum is 9.99, and the 0.01 leftover turns one share
    ''' into 3.34.
    ''' </summary>
    Public Function DividirValorProporcionalmente(ByVal valor As Double, ByVal precisao As Int32) As GerirListaEntidade

        Dim coleta As Object
        Dim listaAuxiliar As New Hashtable                                      'listaEntidade aux
        Dim aux As Double
        Dim somatorioValor As Double
        Dim distribui As Double
        Dim diferenca As Double
        Dim retorno As New GerirListaEntidade()                                 'GerirListaEntidade aux     

        Try

            somatorioValor = 0
            distribui = 0
            diferenca = 0

            If Not IsNothing(listaEntidadeValue) Then
                ' The Boolean from SomaValor is ignored; an empty table just yields an empty
                ' result.
                Me.SomaValor(somatorioValor)

                For Each coleta In listaEntidadeValue.Keys
                    aux = Math.Round(((CDbl(listaEntidadeValue.Item(coleta)) / somatorioValor) * valor), precisao)
                    listaAuxiliar.Add(coleta, aux)
                Next

                For Each coleta In listaAuxiliar.Keys
                    distribui = distribui + listaAuxiliar.Item(coleta)
                Next

                ' Rounding each share can leave the shares summing slightly above or below valor;
                ' the gap is put on one entry so the total comes back to valor.
                If valor <> distribui Then
                    'faz a diferenca entre
                    diferenca = valor - distribui
                    For Each coleta In listaAuxiliar.Keys
                        aux = listaAuxiliar.Item(coleta)
                        If (aux + diferenca) >= 0 Then
                            listaAuxiliar.Remove(coleta)
                            listaAuxiliar.Add(coleta, (Math.Round(aux + diferenca, precisao)))
                        End If
                        ' Only the first key the Hashtable yields is tried. If that entry would
                        ' drop below zero, no entry gets the leftover. Leaving the loop right
                        ' after the change also keeps it from stepping on through a table it has
                        ' just altered.
                        Exit For
                    Next
                End If
            End If

            retorno.ListaEntidade = listaAuxiliar
            Return retorno

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns each entry grown (sinalOperacao True) or shrunk (False) by its proportional part of
    ''' valor, as a new Hashtable. With values 2 and 4 and valor 3, adding gives 3 and 6, so the new
    ''' total is 9.
    ''' </summary>
    Public Function DistribuirProporcionalmente(ByVal valor As Double, ByVal sinalOperacao As Boolean, ByVal precisao As Int32) As Hashtable

        Dim coleta As Object
        Dim listaAuxiliar As New Hashtable                      'listaEntidade aux
        Dim aux As Double
        Dim somatorioValor As Double
        Dim distribui As Double
        Dim envolvido As Double
        Dim diferenca As Double
        Dim totalGeral As Double

        Try

            somatorioValor = 0
            distribui = 0
            diferenca = 0
            totalGeral = 0

            If Not IsNothing(listaEntidadeValue) Then
                Me.SomaValor(somatorioValor)

                For Each coleta In listaEntidadeValue.Keys
                    envolvido = listaEntidadeValue.Item(coleta)
                    'Alterei para o caso de subtração
                    If sinalOperacao Then
                        aux = Math.Round(envolvido + ((envolvido / somatorioValor) * valor), precisao)
                    Else
                        aux = Math.Round(envolvido - ((envolvido / somatorioValor) * valor), precisao)
                    End If
                    listaAuxiliar.Add(coleta, aux)
                Next

                For Each coleta In listaAuxiliar.Keys
                    distribui = distribui + listaAuxiliar.Item(coleta)
                Next

                ' The target is the old sum plus or minus valor, and the rounded results are
                ' compared with it.
                If sinalOperacao Then
                    totalGeral = somatorioValor + valor
                Else
                    totalGeral = somatorioValor - valor
                End If

                ' Same leftover fix as in DividirValorProporcionalmente: only the first key is
                ' tried, and it is changed only if the result stays non-negative.
                If totalGeral <> distribui Then
                    'faz a diferenca entre
                    diferenca = totalGeral - distribui
                    For Each coleta In listaAuxiliar.Keys
                        aux = listaAuxiliar.Item(coleta)
                        If (aux + diferenca) >= 0 Then
                            listaAuxiliar.Remove(coleta)
                            listaAuxiliar.Add(coleta, (Math.Round(aux + diferenca, precisao)))
                        End If
                        Exit For
                    Next
                End If
            End If

            Return listaAuxiliar

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region


End Class
