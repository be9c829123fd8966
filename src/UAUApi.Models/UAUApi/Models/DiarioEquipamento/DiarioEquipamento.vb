' Flat record of nineteen properties, each suffixed _DiaEqu. GravarDadosRequest and
' ValidarGravacaoDadosRequest embed it as info_dados. Its Date, Double, Integer, Short and Boolean
' members are value types, so they can never be Nothing: an unset Date reads as #1/1/0001# and an
' unset Boolean as False.
Namespace UAUApi.Models.DiarioEquipamento
Public Class DiarioEquipamento
    Public Property NumPatEqu_DiaEqu() As Integer
    Public Property NumSeq_DiaEqu() As Integer
    Public Property DataSaida_DiaEqu() As Date
    Public Property HorimetroSaida_DiaEqu() As Double
    Public Property DataRetorno_DiaEqu() As Date
    Public Property HorimetroRetorno_DiaEqu() As Double
    Public Property Origem_DiaEqu() As String
    Public Property Destino_DiaEqu() As String
    Public Property DescServ_DiaEqu() As String
    Public Property CodOperador_DiaEqu() As Integer
    Public Property UsrCad_DiaEqu() As String
    Public Property DataCad_DiaEqu() As Date
    Public Property UsrAlt_DiaEqu() As String
    Public Property DataAlt_DiaEqu() As Date
    Public Property AprovDesap_DiaEqu() As Boolean
    Public Property UsrAprov_DiaEqu() As String
    Public Property DataAprov_DiaEqu() As Date
    ''' <summary>
    ''' Declared as Short, so it accepts only values from -32768 to 32767.
    ''' </summary>
    Public Property EmpObrLotacao_DiaEqu() As Short
    Public Property CodObrLotacao_DiaEqu() As String
End Class
End Namespace
