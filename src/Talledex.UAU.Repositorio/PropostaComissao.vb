Imports Talledex.UAU.DAL

''' <summary>
''' Adds AtualizaValComissaoCorretor to _PropostaComissao and declares the AutoDual COM exposure.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaComissao
    Inherits _PropostaComissao

    ''' <summary>
    ''' Writes the row's ValComissao_pcs to its commission row (NumProp_pcs, Num_pcs).
    ''' </summary>
    Public Sub AtualizaValComissaoCorretor(ByVal info As PropostaComissaoInfo)
        Dim listParameters As New System.Collections.Specialized.ListDictionary()
        listParameters.Add(Parameters.ValComissao_pcs, info.ValComissao_pcs)
        listParameters.Add(Parameters.NumProp_pcs, info.NumProp_pcs)
        listParameters.Add(Parameters.Num_pcs, info.Num_pcs)
        MyBase.ExecuteSql("UPDATE [" & Me.QuerySource & "] SET ValComissao_pcs = @ValComissao_pcs WHERE NumProp_pcs = @NumProp_pcs AND Num_pcs = @Num_pcs", listParameters)
    End Sub


End Class
