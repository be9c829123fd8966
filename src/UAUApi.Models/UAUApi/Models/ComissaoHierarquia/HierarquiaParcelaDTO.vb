' Plain property bag with no logic: two integer codes, two strings, an integer status, a date and
' a user name.
Namespace UAUApi.Models.ComissaoHierarquia
    Public Class HierarquiaParcelaDTO
        Public Property Codigo As Integer
        Public Property CodigoHierarquia As Integer
        Public Property TipoParcela As String
        Public Property DescricaoParcela As String
        Public Property Situacao As Integer
        ''' <summary>
        ''' If never set, this holds Date's default value rather than Nothing.
        ''' </summary>
        Public Property DataCadastro As Date
        Public Property UsuarioCadastro As String
    End Class
End Namespace
