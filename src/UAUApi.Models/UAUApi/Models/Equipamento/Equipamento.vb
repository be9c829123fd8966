' Plain data classes for equipment records and for the payloads of equipment and asset queries,
' with no validation attached. Nullable fields let an absent value stay Nothing instead of falling
' back to a default.
Namespace UAUApi.Models.Equipamento
Public Class Equipamento

#Region "Propriedades"

    Public Property numpat_equ As Integer
    ''' <summary>
    ''' Unlike the nullable fields below, this Boolean always has a value, and it is False when
    ''' unset.
    ''' </summary>
    Public Property tipocontrole_equ As Boolean
    Public Property dataalt_equ As Nullable(Of Date)
    Public Property usralt_equ As String
    Public Property anexo_equ As Nullable(Of Byte)
    ''' <summary>
    ''' Year fields are nullable Double, so an unknown year stays Nothing instead of becoming 0.
    ''' </summary>
    Public Property anofab_equ As Nullable(Of Double)
    Public Property modfab_equ As Nullable(Of Double)
    Public Property placa_equ As String
    Public Property numseriechassi_equ As String
    Public Property renavan_equ As String
    Public Property codcatequ_equ As Nullable(Of Integer)
    Public Property codcorequ_equ As Nullable(Of Integer)
    Public Property capactanque_equ As Nullable(Of Double)

#End Region

End Class

Public Class ConsultarTipoCombustivelPorCodigoEquipamentoRequest
    Public Property codigo_equipamento As Integer
    Public Property relacionartipo_combustivel As Boolean
End Class

Public Class ConsultarInfoPatrimonioEquipamentoPorCodigoEquipamentoRequest
    Public Property codigo_equipamento As Integer
    Public Property relacionar_equipamento As Boolean
End Class

Public Class ConsultarPatrimonioEquipamentoPorEmpresaObraEDescricaoPatrimonioRequest
    ''' <summary>
    ''' The company code is a Short, while the work code is a String and is passed as given.
    ''' </summary>
    Public Property codigo_empresa As Short
    Public Property codigo_obra As String
    Public Property descricao As String
End Class

''' <summary>
''' Carries the same three properties, with the same types, as
''' ConsultarPatrimonioEquipamentoPorEmpresaObraEDescricaoPatrimonioRequest.
''' </summary>
Public Class ConsultarPatrimonioPorEmpresaObraEDescricaoRequest
    Public Property codigo_empresa As Short
    Public Property codigo_obra As String
    Public Property descricao As String
End Class

End Namespace
