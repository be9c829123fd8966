' Plain data models for equipment refuelling: one full record type and small request types built
' from it or from its keys. The save request wraps a whole record, and the other requests carry
' equipment code plus sequence, a period, or a fuel type code. No logic or validation lives here.
Namespace UAUApi.Models.Abastecimento
    ''' <summary>
    ''' One refuelling record of an equipment. The names follow AbastecimentoInfo, which the
    ''' controller fills from this model by property name.
    ''' </summary>
    Public Class Abastecimento
        ''' <summary>
        ''' The requests pair codigo_equipamento with numero_sequencia, so these two fields together
        ''' identify one record.
        ''' </summary>
        Public Property NumSeq_Abas As Int32
        Public Property NumPatEqu_Abas As Int32
        ''' <summary>
        ''' Int16, so company codes above 32767 cannot bind.
        ''' </summary>
        Public Property EmpObr_Abas As Int16
        Public Property CodObr_Abas As String
        ''' <summary>
        ''' Nothing here requires the final odometer to be at least the initial one.
        ''' </summary>
        Public Property HodometroInicial_Abas As Double
        Public Property HodometroFinal_Abas As Double
        Public Property Qtde_Abas As Double
        Public Property ValorUnt_Abas As Double
        Public Property CodOperador_Abas As Int32
        Public Property CodForn_Abas As Int32
        ''' <summary>
        ''' Not nullable, so an omitted date binds as Date.MinValue rather than Nothing.
        ''' </summary>
        Public Property DataCad_Abas As Date
        Public Property DataAlt_Abas As Date
        Public Property UsrCad_Abas As String
        Public Property UsrAlt_Abas As String
        ''' <summary>
        ''' Byte holds only 0 through 255.
        ''' </summary>
        Public Property Anexo_Abas As Byte
        Public Property CodTComb_Abas As String
    End Class

    Public Class GravarAbastecimentoRequest
        Public Property info_abastecimento As Abastecimento
        Public Property mensagem_critica As String
    End Class

    Public Class ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequenciaRequest
        Public Property codigo_equipamento As Integer
        Public Property numero_sequencia As Integer
    End Class

    Public Class ExcluirAbastecimentoRequest
        Public Property codigo_equipamento As Integer
        Public Property numero_sequencia As Integer
        Public Property usuario_logado As String
        Public Property mensagem_critica As String
    End Class

    Public Class ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoEPeriodoRequest
        Public Property codigo_equipamento As Integer
        ''' <summary>
        ''' Nothing here checks that periodo_de comes before periodo_ate.
        ''' </summary>
        Public Property periodo_de As Date
        Public Property periodo_ate As Date
    End Class

    Public Class RetornarProximoHodometroInicialRequest
        Public Property codigo_equipamento As Integer
    End Class

    Public Class TipoCombustivelUtilizadoAbastecimentoRequest
        Public Property codigo_equipamento As Integer
        Public Property codigotipo_comb As String
    End Class
End Namespace
