Namespace UAU.DAL
    ''' <summary>
    ''' Names the data layer gives to what its callers record about the data they handle.
    ''' </summary>
    Public NotInheritable Class DataContext

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The operation on personal data an LGPD audit log records, with the numbers of the
        ''' security library's enTipoAcao.
        ''' </summary>
        Public Enum LgpdOperacao As Byte
            Inclusao = 1
            Alteracao = 2
        End Enum
    End Class
End Namespace
