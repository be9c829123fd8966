' Holds the CorEquipamento record plus two one-field request types, all plain property bags.
Namespace UAUApi.Models.CorEquipamento
    Public Class CorEquipamento
        Public Property codigo_corequ As Int32
        Public Property desccor_corequ As String
        ''' <summary>
        ''' Nullable, so an absent date stays Nothing rather than Date.MinValue.
        ''' </summary>
        Public Property dataalt_corequ As Nullable(Of Date)
        Public Property usralt_corequ As String

    End Class

    Public Class ConsultarDadosPorChaveRequest
        ''' <summary>
        ''' A String, whereas codigo_corequ on CorEquipamento is Int32.
        ''' </summary>
        Public Property codigo As String
    End Class

    Public Class ConsultarDadosPorDescricaoRequest
        Public Property descricao As String
    End Class

End Namespace
