' Declares two data-only value structures nested in the partial class, each pairing key fields
' with a user name; they contain no logic.
Partial Public Class MedicaoContrato

#Region "Estruturas"
    ''' <summary>
    ''' Fields declared with Dim in a Structure are Public, so callers can set each one directly.
    ''' </summary>
    Public Structure infoItensMedicao
        Dim Empresa_Item As Short
        Dim Obra As String
        Dim Contrato_Item As Integer
        Dim CodMed_Item As Integer
        Dim Ins_Item As String
        Dim ItensCont_Item As Integer
        Dim Usuario As String
    End Structure

    Public Structure infoAcompItensMedicao
        Dim Empresa_Aec As Short
        Dim Obra As String
        Dim Contrato_Aec As Integer
        Dim CodMed_Aec As Integer
        Dim Cod_Aec As Integer
        Dim Item_Aec As Integer
        Dim Serv_Aec As String
        Dim Usuario As String
        ''' <summary>
        ''' Unset Double fields start at 0.
        ''' </summary>
        Dim valorAcompExcluido As Double
        Dim valorMedicao As Double
        Dim StatusAcompItemMedicao As Integer
    End Structure
#End Region

End Class
