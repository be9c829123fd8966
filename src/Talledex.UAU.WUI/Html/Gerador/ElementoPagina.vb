' Renders one HTML element as a string from a tag name, a list of name/value attributes and inner
' content; AtributoElemento only carries one attribute pair.
Namespace Html.Gerador
<Runtime.InteropServices.ComVisible(False)>
Public Class ElementoPagina

    Public Property TipoElemento As String
    Public Property ListaAtributos As New Generic.List(Of Gerador.AtributoElemento)
    Public Property ConteudoElemento As String

    ReadOnly Property RetornaElemento As String
        Get
            Dim atributosElemento As String = ""

            ' With no tag name nothing is rendered, so callers get an empty string.
            If String.IsNullOrEmpty(Me.TipoElemento) Then
                Return ""
            End If

            For Each atributo As Gerador.AtributoElemento In Me.ListaAtributos
                ' Each attribute gets a space on both sides, e.g. tag div with id=x and content hi
                ' renders as the string <div id="x" >hi</div>.
                atributosElemento &= String.Format(" {0}=""{1}"" ", atributo.NomeAtributo, atributo.ValorAtributo)
            Next

            Return String.Format("<{0}{1}>{2}</{0}>", Me.TipoElemento, atributosElemento, Me.ConteudoElemento)
        End Get
    End Property

End Class

<Runtime.InteropServices.ComVisible(False)>
Public Class AtributoElemento

    Public Property NomeAtributo As String
    Public Property ValorAtributo As String

    Public Sub New(ByVal nome As String, ByVal valor As String)
        Me.NomeAtributo = nome
        Me.ValorAtributo = valor
    End Sub

End Class
End Namespace
