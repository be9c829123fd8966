' Flat settings record whose field names follow a column-style pattern, with no logic.
Namespace UAUApi.Models.Prospect
    Public Class ConfigAtendimentoUAUWEB
        Public Property num_cfgatdweb As Integer
        Public Property atinat_cfgatdweb As Byte
        Public Property usrresp_cfgatdweb As String
        ''' <summary>
        ''' Nullable members can hold Nothing, unlike retoraten_cfgatdweb, which defaults to False.
        ''' </summary>
        Public Property numcanalcomunicacao_cfgatdweb As Nullable(Of Integer)
        Public Property permiteacompanhamento_cfgatdweb As Nullable(Of Boolean)
        Public Property retoraten_cfgatdweb As Boolean
        Public Property visualizaatendcateguauweb_cfgatdweb As Nullable(Of Boolean)
    End Class
End Namespace
