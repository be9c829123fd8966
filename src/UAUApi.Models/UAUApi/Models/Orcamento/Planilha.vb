' Carries one record as a plain property bag, one property per _pla field, with no logic of its
' own. Other code fills and reads it, and its property types fix the ranges each field can hold.
Namespace UAUApi.Models.Orcamento
    Public Class Planilha
        ''' <summary>
        ''' Short caps this value at 32767, even though other request types hold the company code as
        ''' Integer.
        ''' </summary>
        Public Property Empresa_pla As Short
        Public Property Obra_pla As String
        Public Property NumOrca_pla As Integer
        Public Property Serv_pla As String
        Public Property Item_pla As String
        Public Property Unid_pla As String
        Public Property Descr_pla As String
        Public Property Prodeq_pla As Double
        ''' <summary>
        ''' Custo_pla is text, unlike the numeric Custo* fields, so any arithmetic on it needs a
        ''' parse first.
        ''' </summary>
        Public Property Custo_pla As String
        Public Property Qdade_pla As Double
        ''' <summary>
        ''' Both date fields are plain strings, so no format is enforced here.
        ''' </summary>
        Public Property Dini_pla As String
        Public Property Dfim_pla As String
        Public Property BDI_pla As Double
        Public Property CustoPorcent_pla As Double
        Public Property CustoUnitMao_pla As Double
        Public Property CustoUnitEquip_pla As Double
        Public Property CustoUnitMat_pla As Double
        Public Property CustoUnitServ_pla As Double
        Public Property CustoUnit_pla As Double
        Public Property CustoTot_pla As Double
        Public Property CustoUnitTrans_pla As Double
        ''' <summary>
        ''' Byte limits this field to 0 through 255.
        ''' </summary>
        Public Property CivilPes_pla As Byte
        Public Property DescrDetalhe_Pla As String
        Public Property CodCateg_Pla As String
        Public Property ItemQtdeUnid_pla As Boolean
        Public Property ItemPai_pla As String
        Public Property Agrupador_pla As Boolean
        Public Property Totalizador_pla As Double
        Public Property Integrado_pla As Boolean
        Public Property CodExternoInteg_pla As String

    End Class
End Namespace
