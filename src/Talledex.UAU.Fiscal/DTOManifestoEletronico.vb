' Collects the parts of one electronic manifest in memory: a header info object, a single
' predominant product, and lists for loading, unloading municipalities, linked documents, linked
' entry documents, drivers, route, toll vouchers, CIOT and contracting parties. Each list follows
' one pattern: Add appends, Deletar clears the whole list, Total gives the count, Retorna fetches
' one item by zero-based index, and RetornarLista hands back the list object itself. Adds accept
' any value, including Nothing and repeats, and items come back in insertion order.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

''' <summary>
''' AutoDual builds a COM class interface from the public members in declaration order, so COM
''' clients bound to it rely on members keeping their order and signatures.
''' </summary>
<ClassInterfaceAttribute(ClassInterfaceType.AutoDual)>
Public Class DTOManifestoEletronico
    'Essas só estão sendo utilizadas na geração do XML para a API, no Pendrive estão em Param Pendrive Manifesto Eletronico, vou deixar as propriedades como estão por enquanto
    Dim ListaCarregamento As New List(Of ManifestoEletronicoCarregamentoInfo)
    Dim ListaDescarregamento As New List(Of ManifestoEletronicoMunicipDescarregamentoInfo)
    Dim ListaDocVinculados As New List(Of ManifestoEletronicoDocVinculadosInfo)
    Dim ListaDocVinculadosEnt As New List(Of ManifestoEletronicoDocVinculadosEntInfo)
    Dim ListaCondutores As New List(Of ManifestoEletronicoCondutoresInfo)
    Dim ListaPercurso As New List(Of ManifestoEletronicoPercursoInfo)
    ''' <summary>
    ''' Starts as a new object rather than Nothing, so until a caller replaces it,
    ''' ManifestoPreenchido depends only on this object's Empresa_me.
    ''' </summary>
    Dim infoManifestoEletronicoValue As New ManifestoEletronicoInfo
    Dim ListaValePedagio As New List(Of ManifestoEletronicoValePedagioInfo)
    Dim ListaCIOT As New List(Of ManifestoEletronicoCIOTInfo)
    Dim ListaContratantes As New List(Of ManifestoEletronicoContratanteInfo)
    ''' <summary>
    ''' Starts as a new instance, so RetornaProdutoPredominante returns an object even before any
    ''' Add; only DeletarProdutoPredominante makes it Nothing.
    ''' </summary>
    Dim ProdutoPredominante As New ManifestoEletronicoProdPredominanteInfo

    '--------ADICIONA CARREGAMENTO-------------
    Public Sub AddCarregamento(ByVal infoCarregamento As ManifestoEletronicoCarregamentoInfo)

        ' The same item can be added twice, and each entry then counts in TotalCarregamento.
        ListaCarregamento.Add(infoCarregamento)

    End Sub
    '-----DELETAR CARREGAMENTO
    Public Sub DeletarCarregamento()

        ' Clear empties the list in place, so a list obtained earlier through
        ' RetornarListaCarregamento becomes empty as well.
        ListaCarregamento.Clear()

    End Sub

    Public Function TotalCarregamento() As Integer

        Return ListaCarregamento.Count

    End Function

    Public Function RetornaCarregamento(ByVal index As Integer) As ManifestoEletronicoCarregamentoInfo

        ' Out-of-range indexes return Nothing instead of throwing. With two items, 0 and 1 return
        ' them, while 2 or -1 return Nothing. An item stored as Nothing looks the same, so callers
        ' loop from 0 to TotalCarregamento - 1.
        If index >= 0 AndAlso index < ListaCarregamento.Count Then
            Return ListaCarregamento.Item(index)
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' Returns the field's own list, not a copy: adding to or clearing the returned list changes
    ''' what this object holds.
    ''' </summary>
    Public Function RetornarListaCarregamento() As List(Of ManifestoEletronicoCarregamentoInfo)
        Return ListaCarregamento
    End Function
    '    ----------DESCARREGEMANTO--------------
    Public Sub AddDescarregamento(ByVal infoDescarregamento As ManifestoEletronicoMunicipDescarregamentoInfo)

        ListaDescarregamento.Add(infoDescarregamento)

    End Sub
    '-----DELETAR Descarregamento
    Public Sub DeletarDescarregamento()

        ListaDescarregamento.Clear()

    End Sub

    Public Function TotalDescarregamento() As Integer

        Return ListaDescarregamento.Count

    End Function

    Public Function RetornaDescarregamento(ByVal index As Integer) As ManifestoEletronicoMunicipDescarregamentoInfo

        ' Same bounds rule as RetornaCarregamento; every Retorna method below applies it to its
        ' own list.
        If index >= 0 AndAlso index < ListaDescarregamento.Count Then
            Return ListaDescarregamento.Item(index)
        Else
            Return Nothing
        End If

    End Function
    Public Function RetornarListaDescarregamento() As List(Of ManifestoEletronicoMunicipDescarregamentoInfo)
        Return ListaDescarregamento
    End Function
    '----------DOCUMENTOS VINCULADOS CTe E NFe
    Public Sub AddDocVinculado(ByVal infoDocVinculado As ManifestoEletronicoDocVinculadosInfo)

        ' Links go into ListaDocVinculados, kept apart from the entry links added through
        ' AddDocVinculadoEnt. Clearing one list leaves the other untouched.
        ListaDocVinculados.Add(infoDocVinculado)

    End Sub
    '-----DELETAR DOCVINCULADOS
    Public Sub DeletarDocVinculado()

        ListaDocVinculados.Clear()

    End Sub

    Public Function TotalDocVinculados() As Integer

        Return ListaDocVinculados.Count

    End Function

    Public Function RetornaDocVinculado(ByVal index As Integer) As ManifestoEletronicoDocVinculadosInfo

        If index >= 0 AndAlso index < ListaDocVinculados.Count Then
            Return ListaDocVinculados.Item(index)
        Else
            Return Nothing
        End If

    End Function
    Public Function RetornarListaDocVinculados() As List(Of ManifestoEletronicoDocVinculadosInfo)
        Return ListaDocVinculados
    End Function

    Public Sub AddDocVinculadoEnt(ByVal infoDocVinculadoEnt As ManifestoEletronicoDocVinculadosEntInfo)

        ListaDocVinculadosEnt.Add(infoDocVinculadoEnt)

    End Sub
    '-----DELETAR DOCVINCULADOS
    Public Sub DeletarDocVinculadoEnt()

        ListaDocVinculadosEnt.Clear()

    End Sub

    Public Function TotalDocVinculadosEnt() As Integer

        Return ListaDocVinculadosEnt.Count

    End Function

    Public Function RetornaDocVinculadoEnt(ByVal index As Integer) As ManifestoEletronicoDocVinculadosEntInfo

        If index >= 0 AndAlso index < ListaDocVinculadosEnt.Count Then
            Return ListaDocVinculadosEnt.Item(index)
        Else
            Return Nothing
        End If

    End Function
    Public Function RetornarListaDocVinculadosEnt() As List(Of ManifestoEletronicoDocVinculadosEntInfo)
        Return ListaDocVinculadosEnt
    End Function

    '     ------CONDUTORES----------
    Public Sub AddCondutor(ByVal infoCondutor As ManifestoEletronicoCondutoresInfo)

        ' Drivers keep the order they are added in, and RetornaCondutor and
        ' RetornarListaCondutores give them back in that order.
        ListaCondutores.Add(infoCondutor)

    End Sub

    Public Function TotalCondutores() As Integer

        Return ListaCondutores.Count

    End Function
    Public Sub DeletarCondutores()

        ListaCondutores.Clear()

    End Sub

    Public Function RetornaCondutor(ByVal index As Integer) As ManifestoEletronicoCondutoresInfo

        If index >= 0 AndAlso index < ListaCondutores.Count Then
            Return ListaCondutores.Item(index)
        Else
            Return Nothing
        End If

    End Function
    Public Function RetornarListaCondutores() As List(Of ManifestoEletronicoCondutoresInfo)
        Return ListaCondutores
    End Function
    '------PERCURSO------
    Public Sub AddPercurso(ByVal infoPercurso As ManifestoEletronicoPercursoInfo)

        ' Route entries keep insertion order; nothing here sorts or deduplicates them.
        ListaPercurso.Add(infoPercurso)

    End Sub

    Public Function TotalPercursos() As Integer

        Return ListaPercurso.Count

    End Function
    Public Sub DeletarPercurso()

        ListaPercurso.Clear()

    End Sub
    Public Function RetornaPercurso(ByVal index As Integer) As ManifestoEletronicoPercursoInfo

        If index >= 0 AndAlso index < ListaPercurso.Count Then
            Return ListaPercurso.Item(index)
        Else
            Return Nothing
        End If

    End Function
    Public Function RetornarListaPercursos() As List(Of ManifestoEletronicoPercursoInfo)
        Return ListaPercurso
    End Function
    '--------MANIFESTO PREENCHIDO
    Public Function ManifestoPreenchido() As Boolean
        ' A missing info object or an Empresa_me of 0 means not filled, and any positive value
        ' means filled. A negative value matches neither branch, and the function ends with
        ' Boolean's default, False. Example: 5 gives True, -1 gives False.
        If IsNothing(infoManifestoEletronico) OrElse infoManifestoEletronico.Empresa_me = 0 Then
            Return False
        ElseIf infoManifestoEletronico.Empresa_me > 0 Then
            Return True
        End If
    End Function
    '--------ADD PROD PREDOMINANTE
    Public Sub AddProdutoPredominante(ByVal infoProdPredominante As ManifestoEletronicoProdPredominanteInfo)

        ' Replaces the single product rather than appending, so a second call discards the first
        ' value.
        ProdutoPredominante = infoProdPredominante

    End Sub
    '-----DELETAR Produto
    Public Sub DeletarProdutoPredominante()

        ' After this, RetornaProdutoPredominante returns Nothing until AddProdutoPredominante is
        ' called again.
        ProdutoPredominante = Nothing

    End Sub

    Public Function RetornaProdutoPredominante() As ManifestoEletronicoProdPredominanteInfo

        If IsNothing(ProdutoPredominante) Then
            Return Nothing
        Else
            Return ProdutoPredominante
        End If

    End Function

    ''' <summary>
    ''' Get and set share one backing field; setting Nothing makes ManifestoPreenchido return False.
    ''' </summary>
    Property infoManifestoEletronico() As ManifestoEletronicoInfo
        Get
            Return infoManifestoEletronicoValue
        End Get
        Set(ByVal value As ManifestoEletronicoInfo)
            infoManifestoEletronicoValue = value
        End Set
    End Property
#Region "Vale Pedágio"
    ''' <summary>
    ''' Toll vouchers, CIOT and contracting parties follow the same Add, Deletar, Total and Retorna
    ''' pattern as the lists above.
    ''' </summary>
    Public Sub DeletarValePedagio()
        ListaValePedagio.Clear()
    End Sub
    Public Sub AddValePedagio(ByVal infoValePedagio As ManifestoEletronicoValePedagioInfo)
        ListaValePedagio.Add(infoValePedagio)
    End Sub
    Public Function RetornarListaValePedagio() As List(Of ManifestoEletronicoValePedagioInfo)
        Return ListaValePedagio
    End Function
    Public Function RetornaValePedagio(ByVal index As Integer) As ManifestoEletronicoValePedagioInfo
        If index >= 0 AndAlso index < ListaValePedagio.Count Then
            Return ListaValePedagio.Item(index)
        Else
            Return Nothing
        End If
    End Function
    Public Function TotalValePedagio() As Integer
        Return ListaValePedagio.Count
    End Function
#End Region
#Region "CIOT"
    Public Sub DeletarCIOT()
        ListaCIOT.Clear()
    End Sub
    Public Sub AddCIOT(ByVal infoCIOT As ManifestoEletronicoCIOTInfo)
        ListaCIOT.Add(infoCIOT)
    End Sub
    Public Function RetornarListaCIOT() As List(Of ManifestoEletronicoCIOTInfo)
        Return ListaCIOT
    End Function
    Public Function RetornaCIOT(ByVal index As Integer) As ManifestoEletronicoCIOTInfo
        If index >= 0 AndAlso index < ListaCIOT.Count Then
            Return ListaCIOT.Item(index)
        Else
            Return Nothing
        End If
    End Function
    Public Function TotalCIOT() As Integer
        Return ListaCIOT.Count
    End Function
#End Region
#Region "Contratantes"
    ''' <summary>
    ''' Clears every contracting party at once, not a single one.
    ''' </summary>
    Public Sub DeletarContratante()
        ListaContratantes.Clear()

    End Sub
    Public Sub AddContratante(ByVal infoContratante As ManifestoEletronicoContratanteInfo)
        ListaContratantes.Add(infoContratante)
    End Sub
    Public Function RetornarListaContratantes() As List(Of ManifestoEletronicoContratanteInfo)
        Return ListaContratantes
    End Function
    ''' <summary>
    ''' Returns one contracting party, or Nothing when the index falls outside 0 to
    ''' TotalContratantes - 1.
    ''' </summary>
    Public Function RetornaContratantes(ByVal index As Integer) As ManifestoEletronicoContratanteInfo
        If index >= 0 AndAlso index < ListaContratantes.Count Then
            Return ListaContratantes.Item(index)
        Else
            Return Nothing
        End If
    End Function

    Public Function TotalContratantes() As Integer
        Return ListaContratantes.Count
    End Function
#End Region
End Class
