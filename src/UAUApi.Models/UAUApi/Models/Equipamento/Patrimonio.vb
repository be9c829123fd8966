' Plain record of asset fields, each suffixed _Pat, with no behaviour of its own. Nullable Byte,
' Short, Integer, Double and Date properties can stay Nothing when absent. Non-nullable ones fall
' back to 0 or False.
Namespace UAUApi.Models.Equipamento
    Public Class Patrimonio
        Public Property UsrDescarte_Pat As String
        Public Property CodLocArm_Pat As String
        Public Property Complemento_Pat As String
        Public Property CodEstCons_Pat As String
        ''' <summary>
        ''' ValPrecoUnit_Pat is a plain Double, so a missing value reads as 0 rather than Nothing.
        ''' </summary>
        Public Property ValPrecoUnit_Pat As Double
        Public Property CapFinal_Pat As String
        Public Property IndUtilizacaoBem_pat As Byte?
        Public Property PrecoLocImprodutivo_Pat As Double?
        Public Property NumVen_Pat As Integer?
        ''' <summary>
        ''' ValorVen_Pat is non-nullable while NumVen_Pat and DataVenda_Pat are nullable, so an
        ''' unset ValorVen_Pat shows 0.
        ''' </summary>
        Public Property ValorVen_Pat As Double
        Public Property DataAlt_Pat As Date?
        Public Property UsrAlt_Pat As String
        ''' <summary>
        ''' AprovDesap_Pat is a non-nullable Byte and reads 0 when unset, unlike the nullable
        ''' Status_Pat and Anexos_Pat.
        ''' </summary>
        Public Property AprovDesap_Pat As Byte
        Public Property DataAprov_Pat As Date?
        Public Property UsrAprov_Pat As String
        Public Property Peso_Pat As Double?
        Public Property Altura_Pat As Double?
        Public Property UsrVenda_Pat As String
        Public Property DataDescarte_Pat As Date?
        Public Property DataVenda_Pat As Date?
        Public Property CapDep_Pat As String
        ''' <summary>
        ''' Num_Pat, Empresa_Pat and NumProc_Pat are non-nullable and default to 0 when never
        ''' assigned.
        ''' </summary>
        Public Property Num_Pat As Integer
        Public Property Empresa_Pat As Short
        Public Property Obra_Pat As String
        Public Property NumProc_Pat As Integer
        Public Property CodIns_Pat As String
        Public Property CodPat_Pat As String
        Public Property DataAquis_Pat As Date?
        Public Property Largura_Pat As Double?
        Public Property PrecoLoc_Pat As Double?
        Public Property TempoMinLoc_Pat As Short?
        Public Property Status_Pat As Byte?
        Public Property Anexos_Pat As Byte?
        Public Property UsrFurt_Pat As String
        Public Property DataCadFurt_Pat As Date?
        Public Property ObsFurt_Pat As String
        Public Property CodMarca_Pat As String
        Public Property CodDeprec_Pat As String
        ''' <summary>
        ''' Depreciar_Pat defaults to False when not assigned.
        ''' </summary>
        Public Property Depreciar_Pat As Boolean
    End Class
End Namespace
