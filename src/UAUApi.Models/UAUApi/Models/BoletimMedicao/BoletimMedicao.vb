' Plain property containers describing a contract measurement bulletin: ObjetoBoletimMedicao holds
' the header data and totals for one contract and measurement, and nests a list of DadosMedicoes
' rows together with physical-progress and linked-advance lists. Nothing here computes or checks a
' value, so totals such as SaldoContratualLiquido are stored as assigned and are not derived from
' the Medicoes rows.
Namespace UAUApi.Models.BoletimMedicao
Public Class ObjetoBoletimMedicao
    Public Property Empresa As Short
    Public Property DescrEmpresa As String
    Public Property Obra As String
    Public Property DescrObra As String
    Public Property Objeto As String
    Public Property Contrato As Integer
    Public Property Medicao As Integer
    ''' <summary>
    ''' Contratado and ContratadoMedicao are separate integer codes, each paired with its own
    ''' description property.
    ''' </summary>
    Public Property Contratado As Integer
    Public Property DescrContratado As String
    Public Property ContratadoMedicao As Integer
    Public Property DescrContratadoMedicao As String
    Public Property Telefone As String
    Public Property Contato As String
    Public Property MedicaoFisicaAcumulada As Double
    Public Property ValoresADescontar As Double
    Public Property SaldoContratualLiquido As Double
    ''' <summary>
    ''' The list properties have no initializer, so they are Nothing until a caller assigns a list.
    ''' </summary>
    Public Property Medicoes As List(Of DadosMedicoes)
    Public Property VlrContratual As Double
    Public Property VlrContratualLiquido As Double
    Public Property Observacao As String
    Public Property Nota As String
    Public Property NotaQuitacao As String
    Public Property AvancoFisico As List(Of DadosAvancoFisico)
    Public Property AdiantamentoVinculado As List(Of AdiantamentoVinculado)
End Class

Public Class DadosMedicoes

    Public Property Medicao As Integer
    Public Property Periodo As String
    Public Property Data As Date
    Public Property NotaFiscal As String
    Public Property BrutoFisico As Double
    Public Property FatDiretoOutrosDebitos As Double
    Public Property MedicaoAdiantada As Double
    Public Property Retencao As Double
    Public Property Desconto As Double
    Public Property SaldoAdiantado As Double
    Public Property ValorLiquido As Double
    Public Property ValorNF As Double
End Class
End Namespace
