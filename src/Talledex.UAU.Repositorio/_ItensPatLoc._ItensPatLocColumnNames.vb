' The interface its ColumnNames class implements: one read-only property per column name.
Partial Public Class _ItensPatLoc
Partial Public Class ItensPatLocColumnNames
    ''' <summary>
    ''' Any class that implements this interface has to provide a property for each member here, so
    ''' adding a column name means adding it to every implementer.
    ''' </summary>
    Public Interface _ItensPatLocColumnNames
        ReadOnly Property EmpLoc_ItensLoc() As String
        ReadOnly Property ObraLoc_ItensLoc() As String
        ReadOnly Property CodLoc_ItensLoc() As String
        ReadOnly Property NumPat_ItensLoc() As String
        ReadOnly Property CodIns_ItensLoc() As String
        ReadOnly Property NumSolic_ItensLoc() As String
        ReadOnly Property PrecoLoc_ItensLoc() As String
        ReadOnly Property DataIni_ItensLoc() As String
        ReadOnly Property DataFim_ItensLoc() As String
        ReadOnly Property Status_ItensLoc() As String
        ReadOnly Property UsrAlt_ItensLoc() As String
        ReadOnly Property DataAlt_ItensLoc() As String
        ReadOnly Property UsrEntr_ItensLoc() As String
        ReadOnly Property UsrDev_ItensLoc() As String
        ReadOnly Property DataEntr_ItensLoc() As String
        ReadOnly Property DataDev_ItensLoc() As String
        ReadOnly Property Obs_ItensLoc() As String
        ReadOnly Property Anexos_ItensLoc() As String
        ReadOnly Property UsrReceb_ItensLoc() As String
        ReadOnly Property DataReceb_ItensLoc() As String
        ReadOnly Property DataCadReceb_ItensLoc() As String
        ReadOnly Property ObsReceb_ItensLoc() As String
        ReadOnly Property ObsDev_ItensLoc() As String
        ReadOnly Property CodRespEq_ItensLoc() As String
        ReadOnly Property DataRespEq_ItensLoc() As String
        ReadOnly Property CodLocArm_ItensLoc() As String
        ReadOnly Property QtdeTempoLoc_ItensLoc() As String
        ''' <summary>
        ''' Every other member ends in _ItensLoc, but this one ends in _Pat, and an implementing
        ''' property has to match that exact name.
        ''' </summary>
        ReadOnly Property PrecoLocImprodutivo_Pat() As String
        ReadOnly Property ValorAcresc_ItensLoc() As String
        ReadOnly Property ValorDesc_ItensLoc() As String
        ReadOnly Property ValorTotal_ItensLoc() As String
    End Interface
End Class
End Class
