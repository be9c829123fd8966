' Carries one row of data as auto-implemented properties with no logic of its own. Every value,
' including numbers, amounts and dates, is held as text except the single Boolean flag, so any
' parsing or formatting happens in the code that fills or reads it. ContarProcessosAgrupadosDTO
' uses this type as the element type of its parcelas list.
Namespace IntegracaoMobileAPI.ProcessoPagamento.DTOs

    ''' <summary>
    ''' ComVisible(False) keeps this type out of COM exposure even when the assembly is COM-visible.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ConsultarProcessosDTO

        Public Property NumCot_Proc As String
        Public Property User_Proc As String
        Public Property OrdemCompra_Proc As String
        Public Property Contrato_Proc As String
        Public Property CodMed_Proc As String
        ''' <summary>
        ''' Because every field here is a String, values compare as text, so "10" sorts before "9"
        ''' unless the caller converts them first.
        ''' </summary>
        Public Property Data_Proc As String
        Public Property TipoDoc_Proc As String
        Public Property Desc_emp As String
        Public Property Empresa_proc As String
        Public Property Obra_Proc As String
        Public Property Num_Proc As String
        Public Property NumParc_Proc As String
        Public Property DtVencParc_Proc As String
        Public Property DtPagParc_Proc As String
        Public Property ValorParc_Proc As String
        Public Property VlDocFisc_Proc As String
        Public Property TipoChq_Proc As String
        Public Property ChqNome_Proc As String
        Public Property AcrescParc_Proc As String
        Public Property descParc_Proc As String
        Public Property DocFiscal_Proc As String
        Public Property ObsPag_Proc As String
        Public Property ValPagar As String
        Public Property descr_obr As String
        Public Property EmpObra As String
        Public Property BancoConta As String
        Public Property statusAprovacao As String
        Public Property Row As String
        Public Property CNPJ As String
        ''' <summary>
        ''' The only non-String member; it stays False unless set.
        ''' </summary>
        Public Property AprovandoForaSequencia As Boolean
    End Class

End Namespace
