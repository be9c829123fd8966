''' <summary>
''' Plain property holder for one _bcoint record. Only DataAlt_bcoint is nullable, so a record can
''' have no alteration date.
''' </summary>
Public Class BancoIntegracao

    Public Property Cod_bcoint As Integer
    Public Property Codbco_bcoint As Integer
    Public Property Dados_bcoint As String
    Public Property Ambiente_bcoint As Short
    Public Property DataCad_bcoint As Date
    Public Property DataAlt_bcoint As Date?
    Public Property UsrCad_bcoint As String
    Public Property UsrAlt_bcoint As String

End Class
