' Plain data holder with no behaviour or validation, keyed by a String code and a Short company
' number, with descriptive, status, date and audit fields.
Namespace UAUApi.Models

    Public Class Obra
        Public Property Cod_obr As String
        Public Property Empresa_obr As Short
        Public Property Descr_obr As String
        Public Property Status_obr As Byte
        Public Property Ender_obr As String
        Public Property Fone_obr As String
        Public Property Fisc_obr As String
        ''' <summary>
        ''' These Date properties are non-nullable, so unset dates hold Date.MinValue rather than
        ''' Nothing.
        ''' </summary>
        Public Property DtIni_obr As Date
        Public Property Dtfim_obr As Date
        Public Property TipoObra_obr As Byte
        Public Property EnderEntr_obr As String
        Public Property CEI_obr As String
        Public Property DataCad_obr As Date
        Public Property DataAlt_obr As Date
        Public Property UsrCad_obr As String
    End Class

End Namespace
