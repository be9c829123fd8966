' Supplies the PlanilhaGe column names through a nested class whose read-only properties each
' return their own name as text, each implementing the matching member of the nested
' _PlanilhaGeColumnNames interface. AddNew gets these names through objPlanilhaGeInfo.ColumnNames
' when it tests and sets nulls. GetInfoData passes the same text to IsColumnNull as string
' literals, so each returned string must stay identical to its literal. The nested Parameters
' class names its ADO parameters with '@' followed by the same text.
Partial Public Class _PlanilhaGe
    Partial Public Class PlanilhaGeColumnNames
        Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames

        ''' <summary>
        ''' Each property returns a database column name as a fixed string. The class implements
        ''' _PlanilhaGeColumnNames, so these members are reachable through it, unlike the Parameters class.
        ''' Renaming a property changes the interface member it implements. Changing a returned
        ''' string changes which column callers look up.
        ''' </summary>
        Public ReadOnly Property Empresa_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Empresa_pla
            Get
                ' Empresa_pla is one of the six key columns that Delete copies into its search
                ' object. AddNew and GetInfoData both copy it without testing for null.
                Return "Empresa_pla"
            End Get
        End Property

        Public ReadOnly Property Obra_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Obra_pla
            Get
                Return "Obra_pla"
            End Get
        End Property

        Public ReadOnly Property NumOrca_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.NumOrca_pla
            Get
                Return "NumOrca_pla"
            End Get
        End Property

        Public ReadOnly Property Serv_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Serv_pla
            Get
                Return "Serv_pla"
            End Get
        End Property

        Public ReadOnly Property Item_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Item_pla
            Get
                ' Item_pla and ItemPai_pla are both built as VarChar parameters of size 50 in
                ' Parameters, so a value held in one fits the other.
                Return "Item_pla"
            End Get
        End Property

        Public ReadOnly Property Descr_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Descr_pla
            Get
                ' Descr_pla is the first of the nullable columns. AddNew reaches this name through
                ' objPlanilhaGeInfo.ColumnNames, and GetInfoData uses the literal "Descr_pla".
                ' Changing the text here without changing that literal makes the two paths test
                ' different columns.
                Return "Descr_pla"
            End Get
        End Property

        Public ReadOnly Property Unid_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Unid_pla
            Get
                Return "Unid_pla"
            End Get
        End Property

        Public ReadOnly Property ProdEq_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.ProdEq_pla
            Get
                ' ProdEq_pla and Qdade_pla map to adDouble parameters that pass 18, 6 in
                ' Parameters, not the 22, 10 used by the cost columns.
                Return "ProdEq_pla"
            End Get
        End Property

        Public ReadOnly Property Custo_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Custo_pla
            Get
                ' Despite the shared prefix, Custo_pla is sent as a one-character VarChar
                ' parameter, not as a double like the Custo*-named columns below.
                Return "Custo_pla"
            End Get
        End Property

        Public ReadOnly Property Qdade_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Qdade_pla
            Get
                Return "Qdade_pla"
            End Get
        End Property

        Public ReadOnly Property Dini_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Dini_pla
            Get
                ' Dini_pla and Dfim_pla are DateTime parameters. When either is null on the info
                ' object, AddNew sets the row column to null rather than giving it a default date.
                Return "Dini_pla"
            End Get
        End Property

        Public ReadOnly Property Dfim_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Dfim_pla
            Get
                Return "Dfim_pla"
            End Get
        End Property

        Public ReadOnly Property BDI_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.BDI_pla
            Get
                Return "BDI_pla"
            End Get
        End Property

        Public ReadOnly Property CustoPorcent_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.CustoPorcent_pla
            Get
                Return "CustoPorcent_pla"
            End Get
        End Property

        Public ReadOnly Property CustoUnitMao_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.CustoUnitMao_pla
            Get
                Return "CustoUnitMao_pla"
            End Get
        End Property

        Public ReadOnly Property CustoUnitEquip_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.CustoUnitEquip_pla
            Get
                Return "CustoUnitEquip_pla"
            End Get
        End Property

        Public ReadOnly Property CustoUnitMat_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.CustoUnitMat_pla
            Get
                Return "CustoUnitMat_pla"
            End Get
        End Property

        Public ReadOnly Property CustoUnitServ_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.CustoUnitServ_pla
            Get
                Return "CustoUnitServ_pla"
            End Get
        End Property

        Public ReadOnly Property CustoUnit_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.CustoUnit_pla
            Get
                Return "CustoUnit_pla"
            End Get
        End Property

        Public ReadOnly Property CustoTot_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.CustoTot_pla
            Get
                Return "CustoTot_pla"
            End Get
        End Property

        Public ReadOnly Property CustoUnitTrans_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.CustoUnitTrans_pla
            Get
                Return "CustoUnitTrans_pla"
            End Get
        End Property

        Public ReadOnly Property CivilPes_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.CivilPes_pla
            Get
                ' CivilPes_pla and Anexos_pla are built as TinyInt parameters, and both go through
                ' the null test in AddNew and GetInfoData.
                Return "CivilPes_pla"
            End Get
        End Property

        Public ReadOnly Property Anexos_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Anexos_pla
            Get
                Return "Anexos_pla"
            End Get
        End Property

        Public ReadOnly Property DescrDetalhe_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.DescrDetalhe_pla
            Get
                Return "DescrDetalhe_pla"
            End Get
        End Property

        Public ReadOnly Property CodCateg_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.CodCateg_pla
            Get
                Return "CodCateg_pla"
            End Get
        End Property

        Public ReadOnly Property ItemQtdeUnid_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.ItemQtdeUnid_pla
            Get
                ' ItemQtdeUnid_pla and Agrupador_pla are Bit parameters. Totalizador_pla, which
                ' sits beside them, is an adDouble parameter instead.
                Return "ItemQtdeUnid_pla"
            End Get
        End Property

        Public ReadOnly Property ItemPai_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.ItemPai_pla
            Get
                Return "ItemPai_pla"
            End Get
        End Property

        Public ReadOnly Property Agrupador_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Agrupador_pla
            Get
                Return "Agrupador_pla"
            End Get
        End Property

        Public ReadOnly Property Totalizador_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Totalizador_pla
            Get
                Return "Totalizador_pla"
            End Get
        End Property

        Public ReadOnly Property NumGe_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.NumGe_pla
            Get
                ' NumGe_pla is the sixth key column used by Delete. AddNew and GetInfoData both
                ' copy it with no null check, unlike the columns around it.
                Return "NumGe_pla"
            End Get
        End Property

        Public ReadOnly Property Num_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Num_pla
            Get
                ' Num_pla is what Insert returns, read back from the info object after the base
                ' call. AddNew never assigns it, while GetInfoData always copies it.
                Return "Num_pla"
            End Get
        End Property

        Public ReadOnly Property Predecessoras_pla As String Implements _PlanilhaGe.PlanilhaGeColumnNames._PlanilhaGeColumnNames.Predecessoras_pla
            Get
                ' Predecessoras_pla is nullable and is sent as a VarChar parameter of size 255,
                ' the same size as Descr_pla.
                Return "Predecessoras_pla"
            End Get
        End Property

    End Class

End Class
