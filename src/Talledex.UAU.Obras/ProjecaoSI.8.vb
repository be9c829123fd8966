' Declares a record type nested privately in ProjecaoSI that holds one row of values as plain
' auto-properties with no logic, so only code inside ProjecaoSI can create or read it.
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json

Partial Public Class ProjecaoSI

    ''' <summary>
    ''' Every member is an auto-property, so any field left unset keeps its type default: 0 for
    ''' numbers, Nothing for strings, and #1/1/0001# for Date.
    ''' </summary>
    Private Class InsumoPL
        ''' <summary>
        ''' Short limits this value to the range -32768 through 32767.
        ''' </summary>
        Public Property Empresa_inspl As Short
        Public Property Obra_inspl As String
        Public Property Insumo_inspl As String
        Public Property Mes_inspl As Date
        ''' <summary>
        ''' Byte holds only 0 to 255; assigning a larger value raises an OverflowException.
        ''' </summary>
        Public Property G1G2_inspl As Byte
        Public Property PgtoEntPed_inspl As Integer
        Public Property EmpTransF_inspl As Integer
        Public Property ObraTransF_inspl As String
        Public Property ProdTransF_inspl As Integer
        ''' <summary>
        ''' Because this date is nullable, a missing value stays Nothing and can be told apart,
        ''' unlike DIniServico_inspl, which reads as Date.MinValue when never set.
        ''' </summary>
        Public Property DIniProduto_inspl As Date?
        Public Property ItemTransF_inspl As String
        Public Property AntCompra_inspl As Integer
        Public Property Util_inspl As Integer
        Public Property Compra_inspl As Integer
        Public Property NumPgto_inspl As Integer
        Public Property Ncompra_inspl As Integer
        Public Property Tcompra_inspl As String
        Public Property Tvenc_inspl As String
        Public Property DIniServico_inspl As Date
        Public Property QdadeServico_inspl As Double
        Public Property ProdEq_inspl As Double
        Public Property TotalPL_inspl As Double
        Public Property TotalPLPrecoTotal_inspl As Double
        Public Property PrecoTotal_inspl As Double
        Public Property TotalMedicaoPL_inspl As Double
        Public Property TotalSi_inspl As Double
        Public Property Item_inspl As String
        Public Property Servico_inspl As String
        Public Property Contrato_inspl As Integer
        Public Property Prod_inspl As Integer
        Public Property Coef_inspl As Double
        Public Property Preco_inspl As Double
        Public Property PrecoRealizado_inspl As Double
        Public Property CatIns_inspl As String
        Public Property IntExt_inspl As String
        Public Property TipoIns_inspl As Byte
        Public Property Encargo_inspl As Byte
        Public Property ContratoTransF_inspl As Integer
        Public Property TPagto_inspl As Integer
        Public Property QtdeAprovSI_inspl As Double
        Public Property ValorAprovSI_inspl As Double
        Public Property PrecoAprovSI_inspl As Double
        Public Property QtdeVP_inspl As Integer
        Public Property AtInat_pi As Byte
    End Class

End Class
