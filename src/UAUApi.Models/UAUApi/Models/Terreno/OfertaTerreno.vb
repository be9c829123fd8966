' Describes a land offer: terreno code, Short offer number, offerer code, price per metre,
' proposal and notes text, byte approval, attachment and type fields, proposal value, and creation
' and alteration audit fields, of which only dataalt_of is nullable.
Namespace UAUApi.Models.Terreno
Public Class OfertaTerreno
	Public Property codterr_of As String
	Public Property num_of As Short
	Public Property codofertante_of As Integer
	Public Property valormetro_of As Double
	Public Property proposta_of As String
	Public Property observacao_of As String
	Public Property aprovado_of As Byte
	Public Property usrcad_of As String
	Public Property datacad_of As Date
	Public Property usralt_of As String
	Public Property dataalt_of As Nullable(Of Date)
	Public Property anexos_of As Byte
	Public Property tipoproposta_of As Byte
	Public Property valorproposta_of As Double

End Class
End Namespace
