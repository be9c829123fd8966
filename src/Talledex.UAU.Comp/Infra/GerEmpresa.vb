Namespace Global.Talledex.Infra

    Public Class GerEmpresa

        ''' <summary>Compensation codes of the banks.</summary>
        Public Enum enumCodigoBanco
            Bradesco = 237
            Itau = 341
        End Enum

    End Class

End Namespace
