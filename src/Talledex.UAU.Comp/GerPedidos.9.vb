' Declares two enums and a nested class whose function matches an item against the reference item
' dmc and the current row of recordset dmd.
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerPedidos

#Region "Enums"

    Public Enum EnumPermAssistPed
        insumosPendentes
        insumosGerais
        servicosCompGerais
        servicosCompOrcam
        servicosCompPlanej
        assisPedPatrimonio
        assisPedOrcamento
    End Enum

    ''' <summary>
    ''' Members take implicit values from 0 upward in declaration order, so inserting or reordering
    ''' one changes the number of every later member.
    ''' </summary>
    Public Enum EnumTipoPedido
        Material
        Adiantamento_contrato
        Servico
        Patrimonio
        Contrato_material
        Frete
        Emergencial
        [Manutenção_patrimonio]
        Requisicao
        Regularizacao
        Complemento
        Servico_emergencial
        Servico_regularizacao
        Servico_complemento
        Servico_requisicaocompra
        Servico_adiant_contrato
        Servico_contrato
    End Enum

#End Region

    Partial Friend NotInheritable Class ry
        Public dmc As ItemPedSIInfo


        Public dmd As Recordset

        Friend Function VinculoCorrespondente(ByVal I As ItemPedSIInfo) As Boolean
            ' Every field comes from dmc except the month, which is read from the current row of
            ' dmd, so dmd must be positioned on a record. Appending "" turns a database Null into
            ' an empty string. And does not short-circuit, so all six comparisons always run.
            Return CBool(I.InsVinc_pedsi = dmc.InsVinc_pedsi And
                         I.PlMes_pedsi = dmd.Fields("PlMes_si").Value & "" And
                         I.Item_pedsi = dmc.Item_pedsi And
                         I.Servico_pedsi = dmc.Servico_pedsi And
                         I.Produto_pedsi = dmc.Produto_pedsi And
                         I.Contrato_pedsi = dmc.Contrato_pedsi)
        End Function
    End Class
End Class
