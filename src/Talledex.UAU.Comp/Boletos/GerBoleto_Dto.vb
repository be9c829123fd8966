Namespace Boletos.GerBoleto_Dto

    Public Class Constantes

        ''' <summary>Tipo_Prc of a residual installment.</summary>
        Public Const ParcelaResidual As String = "R"

    End Class

End Namespace
