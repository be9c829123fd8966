' Five-property record with no behavior, used as info by both the create and the update link
' requests.
Namespace UAUApi.Models.ContratoVenda
    Public Class ObraModeloContratoWeb

        Public Property empresa_omcw As Int16
        Public Property obra_omcw As String
        Public Property nummcw_omcw  As Integer
        Public Property usrcad_omcw  As String
        ''' <summary>
        ''' Non-nullable, so when unset it reads as Date.MinValue.
        ''' </summary>
        Public Property datacad_omcw  As Date

    End Class
End Namespace
