' Carries one depreciable asset's data: company and work keys, asset and process numbers,
' acquisition and disposal dates, rate, purchase value and depreciation figures. Nothing is
' computed here, so the daily, monthly and remaining values are whatever the caller assigned.
' ComClass exposes it to COM clients.
Imports System.Runtime.InteropServices

<ComClass()>
Public Class DTOInsumosDepreciacao

    Property Empresa() As Short
    Property Obra() As String
    Property CodInsumo() As String
    Property CodPatrimonio() As String
    Property NumPatrimonio() As Integer
    Property NumProcesso() As Integer
    Property DataAquisicao() As DateTime
    Property CodDepreciacao() As String
    Property Taxa() As Double
    ''' <summary>
    ''' The sale, disposal and theft dates are plain DateTime, not nullable, so an asset never sold,
    ''' discarded or stolen reads DateTime.MinValue unless the caller sets another value.
    ''' </summary>
    Property DataVenda() As DateTime
    Property DataDescarte() As DateTime
    Property DataFurto() As DateTime
    Property ValorCompra() As Double
    Property DescricaoEmpresa() As String
    Property DescricaoInsumo() As String
    Property DescricaoObra() As String
    Property DataMaxDep() As DateTime
    Property ValorDepAnterior() As Double
    Property DataIncidencia() As DateTime
    Property DataTermino() As DateTime
    Property ValorDepreciacaoDiaria() As Double
    Property ValorDepreciacaoMensal() As Double
    Property ValorRestante() As Double

End Class
