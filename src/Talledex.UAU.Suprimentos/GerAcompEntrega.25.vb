' Adds a private enumeration of fixed integer process codes to this partial class.
Partial Public Class GerAcompEntrega
#Region "Funções Auxiliares"

    ''' <summary>
    ''' The codes are set explicitly and are not consecutive.
    ''' </summary>
    Private Enum TipoProcesso As Integer
        SemEstoque = 10
        Patrimonio = 11
        OrdemDeServico = 26
        Transporte = 4
    End Enum

#End Region

End Class
