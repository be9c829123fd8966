' Keeps the list of Tags and is the single place where tags, their items, queries and formatters
' are registered. BuscaTag finds a tag by name and origin, creating and storing it when absent, so
' AdicionaItemTag can create tags implicitly. DefineMetodoConsulta and AdicionaFormatoItemTag
' change only tags that already exist, so items should be added first. RecordManager resolves
' parent tags through BuscaTag.
Imports Talledex.UAU.Comp.Utilitarios.Dicionario.Item

Namespace Utilitarios.Dicionario.Item
Public Class TagManager
    Implements IDisposable
    Private ListaTags As New List(Of Tag)

    ''' <summary>
    ''' A property name already present in the tag is ignored, so the first registration wins.
    ''' </summary>
    Public Sub AdicionaItemTag(nomeTag As String, classeOrigem As String, nomePropriedade As String, nomeColunaUAU As String, tipoColuna As EnumDicionario.EnTipoColuna, Optional seVisivelQuandoVazio As Boolean = False, Optional classeChoice As Type = Nothing, Optional tagChoice As String = "", Optional casasDecimais As Integer = 0)
        Dim tagEncontrada As Tag = BuscaTag(nomeTag, classeOrigem)
        If Not tagEncontrada.Dicionario.ContainsKey(nomePropriedade) Then
            Dim novoItem As New ItemTag
            novoItem.Coluna = nomeColunaUAU
            novoItem.TipoColuna = tipoColuna
            novoItem.SempreVisivel = seVisivelQuandoVazio
            novoItem.ClasseChoice = classeChoice
            novoItem.TagChoice = tagChoice
            novoItem.CasasDecimais = casasDecimais
            tagEncontrada.Dicionario.Add(nomePropriedade, novoItem)
        End If

    End Sub
    ''' <summary>
    ''' Matches by name only and returns the first tag in list order whatever its origin. If none is
    ''' found it adds a new tag with no origin.
    ''' </summary>
    Public Function BuscaTag(nomeTag As String) As Tag
        Try
            Dim retorno As New Tag
            retorno = ListaTags.Find(Function(t) t.NomeTag = nomeTag)
            If IsNothing(retorno) Then
                retorno = New Tag(nomeTag)
                ListaTags.Add(retorno)
            End If
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function BuscaTag(nomeTag As String, classeOrigem As String) As Tag
        Try
            Dim retorno As New Tag
            ' The search checks name and origin together. A missing tag is created with this
            ' origin, so the call never returns Nothing.
            retorno = ListaTags.Find(Function(t) t.NomeTag = nomeTag And t.ClasseOrigem = classeOrigem)
            If IsNothing(retorno) Then
                retorno = New Tag(nomeTag, classeOrigem)
                ListaTags.Add(retorno)
            End If
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function ExisteTag(nomeTag As String) As Boolean
        Try
            Return Not IsNothing(ListaTags.Find(Function(t) t.NomeTag = nomeTag))
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function ExisteTag(nomeTag As String, classeOrigem As String) As Boolean
        Try
            Return Not IsNothing(ListaTags.Find(Function(t) t.NomeTag = nomeTag AndAlso t.ClasseOrigem = classeOrigem))
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Removes only the first tag with this name. Other tags sharing the name under different
    ''' origins stay in the list.
    ''' </summary>
    Public Sub RemoveTag(nomeTag As String)
        Try
            If ExisteTag(nomeTag) Then
                Dim tagEncontrada As Tag = BuscaTag(nomeTag)
                ListaTags.Remove(tagEncontrada)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub DefineMetodoConsulta(nomeTag As String, classeOrigem As String, Instancia As Object, metodo As String, Optional parametros As Object() = Nothing)
        Try
            ' Silently does nothing when the tag is not yet registered.
            If ExisteTag(nomeTag, classeOrigem) Then
                Dim tagEncontrada As Tag = BuscaTag(nomeTag, classeOrigem)
                tagEncontrada.InstanciaConsulta = Instancia
                tagEncontrada.MetodoConsulta = metodo
                tagEncontrada.PametrosConsulta = parametros
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Also links the tag to a parent. RecordManager later puts the parent's CampoBusca value into
    ''' parametros at IndexPosicao, and creates a one-slot array when parametros is Nothing.
    ''' </summary>
    Public Sub DefineMetodoConsulta(nomeTag As String, classeOrigem As String, Instancia As Object, metodo As String, tagPai As String, origemPai As String, CampoBusca As String, IndexPosicao As Integer, Optional parametros As Object() = Nothing)
        Try
            If ExisteTag(nomeTag, classeOrigem) Then
                Dim tagEncontrada As Tag = BuscaTag(nomeTag, classeOrigem)
                tagEncontrada.InstanciaConsulta = Instancia
                tagEncontrada.MetodoConsulta = metodo
                tagEncontrada.PametrosConsulta = parametros
                tagEncontrada.TagPai = tagPai
                tagEncontrada.OrigemTagPai = origemPai
                tagEncontrada.CampoProcura = CampoBusca
                tagEncontrada.IndexValor = IndexPosicao
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AdicionaFormatoItemTag(nomeTag As String, classeOrigem As String, nomePropriedade As String, ByRef instancia As Object, tipoObjeto As Type, metodo As String, parametros() As Object, indexValor As Integer)
        Try
            Dim novoFormatador As New Formatador
            Dim tagNova As New Tag
            If ExisteTag(nomeTag, classeOrigem) Then
                Dim Item As Tag = BuscaTag(nomeTag, classeOrigem)
                novoFormatador.Instancia = instancia
                novoFormatador.Type = tipoObjeto
                novoFormatador.Metodo = metodo
                novoFormatador.Parametros = parametros
                novoFormatador.IndexValor = indexValor
                ' Throws KeyNotFoundException if nomePropriedade was not added through
                ' AdicionaItemTag. Formatters accumulate in the order they are added.
                Item.Dicionario.Item(nomePropriedade).Formatadores.Add(novoFormatador)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' Releases no resources. It only records that disposal happened, so the tag list stays as it
    ''' is.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)

    End Sub
#End Region
End Class
End Namespace
