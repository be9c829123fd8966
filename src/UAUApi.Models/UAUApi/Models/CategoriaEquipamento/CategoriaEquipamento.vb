' Defines a category record and the request shapes used to look it up by key or description, save
' it, check whether it can be deleted and delete it. The save request wraps a full
' CategoriaEquipamento together with the acting user. The lookup and delete requests carry the key
' as a String, while the record's own key is an Integer.
Namespace UAUApi.Models.CategoriaEquipamento


    Public Class CategoriaEquipamento
        Public Property codigo_catequ As Integer
        Public Property desccategoria_catequ As String
        ''' <summary>
        ''' Nullable, so a record that has never been altered can carry no date.
        ''' </summary>
        Public Property dataalt_catequ As Date?
        Public Property usralt_catequ As String
    End Class

    Public Class ConsultarDadosPorChaveRequest
        Public Property codigo As String
    End Class

    Public Class ConsultarDadosPorDescricaoRequest
        Public Property descricao As String
    End Class

    Public Class ConsultarInfoDadosPorChaveRequest
        Public Property codigo As String
    End Class

    ''' <summary>
    ''' The full record travels in info_dados. mensagem_retorno is a plain settable string on the
    ''' request itself.
    ''' </summary>
    Public Class GravarDadosRequest
        Public Property info_dados As CategoriaEquipamento
        Public Property usuario_logado As String
        Public Property mensagem_retorno As String
    End Class

    Public Class ValidarExclusaoDadosRequest
        Public Property codigo As String
        Public Property usuario_logado As String
    End Class

    Public Class ExcluirDadosRequest
        Public Property codigo As String
        Public Property usuario_logado As String
    End Class

End Namespace
