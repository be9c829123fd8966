' Plain data holder for one measurement row, where every field except the integer Row is a string,
' so values, dates and identifiers reach callers exactly as text.
Namespace IntegracaoMobileAPI.Medicao.DTOs
<Runtime.InteropServices.ComVisible(False)>
Public Class RetornarMedicoesDTO

    Public Property Row As Integer
    Public Property Empresa_med As String
    Public Property Cod_med As String
    Public Property Obra_cont As String
    Public Property Nome_pes As String
    Public Property Contrato_med As String
    Public Property DtCriacao_med As String
    Public Property Desc_emp As String
    Public Property Descr_obr As String
    Public Property EmpObra As String
    Public Property Obs_med As String
    Public Property Acres_med As String
    ''' <summary>
    ''' The four monetary fields are strings too, so any sum or comparison needs an explicit numeric
    ''' conversion first.
    ''' </summary>
    Public Property Valor_Adiant As String
    Public Property Valor_Desc As String
    Public Property Valor_Liq_Med As String
    Public Property Valor_med As String
    Public Property aprovacaoSeqUsuario As String
End Class
End Namespace
