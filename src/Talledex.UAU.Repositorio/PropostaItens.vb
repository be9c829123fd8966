Imports Talledex.UAU.DAL

''' <summary>
''' Adds AtualizaValComissaoCPF to _PropostaItens and declares the AutoDual COM exposure.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaItens
    Inherits _PropostaItens

    ''' <summary>
    ''' Writes the item's ValComissaoDir_pit to its row (Empresa_pit, NumPer_pit, NumProp_pit,
    ''' Prod_pit).
    ''' </summary>
    Public Sub AtualizaValComissaoCPF(ByVal info As PropostaItensInfo)
        Dim listParameters As New System.Collections.Specialized.ListDictionary()
        listParameters.Add(Parameters.ValComissaoDir_pit, info.ValComissaoDir_pit)
        listParameters.Add(Parameters.Empresa_pit, info.Empresa_pit)
        listParameters.Add(Parameters.NumPer_pit, info.NumPer_pit)
        listParameters.Add(Parameters.NumProp_pit, info.NumProp_pit)
        listParameters.Add(Parameters.Prod_pit, info.Prod_pit)
        MyBase.ExecuteSql("UPDATE [" & Me.QuerySource & "] SET ValComissaoDir_pit = @ValComissaoDir_pit WHERE Empresa_pit = @Empresa_pit AND NumPer_pit = @NumPer_pit AND NumProp_pit = @NumProp_pit AND Prod_pit = @Prod_pit", listParameters)
    End Sub


End Class
