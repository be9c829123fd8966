''' <summary>
''' Bank, code and description of a bank statement line, matched against the
''' TarifaAuditoriaCategoriaCap rows of associative receipts. A criterion left empty (zero or
''' blank) is not checked.
''' </summary>
Public Class FiltroBaixaFinanciamento

    Public Property Banco As Short
    Public Property CodBaixa As Short
    Public Property DescrBaixa As String = String.Empty

    Public Function AtendeFiltro(info As Repositorio.TarifaAuditoriaCategoriaCapInfo) As Boolean
        If Banco > 0 AndAlso info.Banco_tac <> Banco Then Return False
        If CodBaixa > 0 AndAlso info.NumCatLancExt_tac <> CodBaixa Then Return False
        If Not String.IsNullOrEmpty(DescrBaixa) AndAlso
           Not String.Equals(If(info.HistlancExtrato_tac, String.Empty).Trim, DescrBaixa.Trim, StringComparison.OrdinalIgnoreCase) Then
            Return False
        End If
        Return True
    End Function

End Class
