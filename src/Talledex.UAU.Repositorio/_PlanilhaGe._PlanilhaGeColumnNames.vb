' The interface its ColumnNames class implements: one read-only property per column name.
Partial Public Class _PlanilhaGe
Partial Public Class PlanilhaGeColumnNames
    ''' <summary>
    ''' Outside code reaches this interface as
    ''' _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames. Every member is a read-only String
    ''' property with no setter, so an implementer only supplies getters and callers can only read
    ''' the text.
    ''' </summary>
    Public Interface _PlanilhaGeColumnNames
        ReadOnly Property Empresa_pla As String
        ReadOnly Property Obra_pla As String
        ReadOnly Property NumOrca_pla As String
        ReadOnly Property Serv_pla As String
        ReadOnly Property Item_pla As String
        ReadOnly Property Descr_pla As String
        ReadOnly Property Unid_pla As String
        ReadOnly Property ProdEq_pla As String
        ReadOnly Property Custo_pla As String
        ReadOnly Property Qdade_pla As String
        ReadOnly Property Dini_pla As String
        ReadOnly Property Dfim_pla As String
        ReadOnly Property BDI_pla As String
        ReadOnly Property CustoPorcent_pla As String
        ReadOnly Property CustoUnitMao_pla As String
        ReadOnly Property CustoUnitEquip_pla As String
        ReadOnly Property CustoUnitMat_pla As String
        ReadOnly Property CustoUnitServ_pla As String
        ReadOnly Property CustoUnit_pla As String
        ReadOnly Property CustoTot_pla As String
        ReadOnly Property CustoUnitTrans_pla As String
        ReadOnly Property CivilPes_pla As String
        ReadOnly Property Anexos_pla As String
        ReadOnly Property DescrDetalhe_pla As String
        ReadOnly Property CodCateg_pla As String
        ReadOnly Property ItemQtdeUnid_pla As String
        ReadOnly Property ItemPai_pla As String
        ReadOnly Property Agrupador_pla As String
        ReadOnly Property Totalizador_pla As String
        ReadOnly Property NumGe_pla As String
        ReadOnly Property Num_pla As String
        ''' <summary>
        ''' In VB each implementing property must name its interface member in an Implements clause,
        ''' so any member added, removed or renamed here breaks every implementing class until its
        ''' clauses match again.
        ''' </summary>
        ReadOnly Property Predecessoras_pla As String
    End Interface
End Class
End Class
