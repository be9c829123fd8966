' Carries one asset maintenance record together with settings for querying it. Each typed property
' has an s_ String twin of the same base name. No code converts between a typed property and its
' twin, so setting one leaves the other unchanged. The remaining properties hold the query source,
' mapping, schemas, connection strings, filter, sort and row count, and nothing in the class reads
' them.
Namespace UAUApi.Models.ManutencaoPatrimonio
Public Class Manutencao
    Public Property Num_Mnt As Integer
    Public Property NumPat_Mnt As Integer
    Public Property Empresa_Mnt As Short
    Public Property Obra_Mnt As String
    Public Property CodLoc_Mnt As Integer
    Public Property UsrAprov_Mnt As String
    ''' <summary>
    ''' The DateTime properties are not nullable, so an unset date reads as DateTime.MinValue rather
    ''' than Nothing.
    ''' </summary>
    Public Property DataAprov_mnt As DateTime
    Public Property UsrReceb_Mnt As String
    Public Property DataReceb_Mnt As DateTime
    Public Property ObsReceb_Mnt As String
    Public Property UsrCad_Mnt As String
    Public Property DataCad_Mnt As DateTime
    Public Property Status_Mnt As Byte
    Public Property Obs_Mnt As String
    Public Property Tipo_mnt As Byte

    ''' <summary>
    ''' The s_ properties mirror the typed ones above one for one, in the same order.
    ''' </summary>
    Public Property s_Num_Mnt As String
    Public Property s_NumPat_Mnt As String
    Public Property s_Empresa_Mnt As String
    Public Property s_Obra_Mnt As String
    Public Property s_CodLoc_Mnt As String
    Public Property s_UsrAprov_Mnt As String
    Public Property s_DataAprov_mnt As String
    Public Property s_UsrReceb_Mnt As String
    Public Property s_DataReceb_Mnt As String
    Public Property s_ObsReceb_Mnt As String
    Public Property s_UsrCad_Mnt As String
    Public Property s_DataCad_Mnt As String
    Public Property s_Status_Mnt As String
    Public Property s_Obs_Mnt As String
    Public Property s_Tipo_mnt As String

    Public Property QuerySource As String
    Public Property MappingName As String
    Public Property SchemaGlobal As String
    Public Property SchemaTableView As String
    Public Property SchemaStoredProcedure As String

    Public Property ConnectionString As String
    Public Property ConnectionStringConfig As String

    Public Property Filter As String
    Public Property Sort As String
    ''' <summary>
    ''' RowCount is an Integer and reads as 0 when it is not set.
    ''' </summary>
    Public Property RowCount As Integer
End Class
End Namespace
