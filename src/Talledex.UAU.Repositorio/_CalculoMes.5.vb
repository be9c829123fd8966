' Supplies the column names and typed command parameters for the _CalculoMes entity, a
' SqlClientEntity, so data-access code can refer to each _CalM column by one spelling. Column
' names come in two parallel forms: CalculoMesColumnNames exposes them as instance properties to
' COM callers, while ColumnNames holds the same strings as constants for .NET code. Parameters
' pairs columns with a parameter whose name is the column name prefixed with "@", fixing its data
' type and sizes through CriaADODBAParameter. No state is kept anywhere; every member returns a
' literal or the result of a fresh CriaADODBAParameter call, so a renamed or resized column is
' only handled correctly when all three lists are edited together.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports UAUADODB
Partial Public MustInherit Class _CalculoMes
    Inherits SqlClientEntity

    ''' <summary>
    ''' COM-exposed name table. A ComClass publishes its public instance members through a generated
    ''' COM interface, which is why the names here are read-only instance properties rather than
    ''' constants. Each getter returns the same literal as the matching constant in ColumnNames, so
    ''' a rename has to be made in both classes in step.
    ''' </summary>
    <ComClass()> _
    Public Class CalculoMesColumnNames
        ''' <summary>
        ''' COM creation requires a public parameterless constructor, and this one does nothing
        ''' beyond the base Object constructor because the class holds no fields.
        ''' </summary>
        Public Sub New()
            MyBase.New()

        End Sub

        ''' <summary>
        ''' Every getter returns a fixed literal and reads no instance state, so any instance gives
        ''' the same answers and a result never changes between calls.
        ''' </summary>
        Public ReadOnly Property NumCapRH_CalM() As String
            Get
                Return "NumCapRH_CalM"
            End Get
        End Property
        Public ReadOnly Property DataFolha_CalM() As String
            Get
                Return "DataFolha_CalM"
            End Get
        End Property
        Public ReadOnly Property NumFunc_CalM() As String
            Get
                Return "NumFunc_CalM"
            End Get
        End Property
        Public ReadOnly Property QtdeHora_CalM() As String
            Get
                Return "QtdeHora_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorProvento_CalM() As String
            Get
                Return "ValorProvento_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorDesconto_CalM() As String
            Get
                Return "ValorDesconto_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorLiquido_CalM() As String
            Get
                Return "ValorLiquido_CalM"
            End Get
        End Property
        ''' <summary>
        ''' ValorFgts_CalM, ValorTribFgts_CalM, ValorTribFgtsD_CalM and ValorFgtsD_CalM are four
        ''' distinct columns whose names differ by a word or a letter, so a copy-and-paste edit here
        ''' can easily hit the wrong one.
        ''' </summary>
        Public ReadOnly Property ValorFgts_CalM() As String
            Get
                Return "ValorFgts_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorTribFgts_CalM() As String
            Get
                Return "ValorTribFgts_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorTribInss_CalM() As String
            Get
                Return "ValorTribInss_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorTribIrrf_CalM() As String
            Get
                Return "ValorTribIrrf_CalM"
            End Get
        End Property
        ''' <summary>
        ''' The trailing F and D suffixes mark separate columns from ValorTribIrrf_CalM and
        ''' ValorTribInss_CalM; the same suffix pattern appears on the Fgts name below.
        ''' </summary>
        Public ReadOnly Property ValorTribIrrfF_CalM() As String
            Get
                Return "ValorTribIrrfF_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorTribInssF_CalM() As String
            Get
                Return "ValorTribInssF_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorTribInssD_CalM() As String
            Get
                Return "ValorTribInssD_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorTribIrrfD_CalM() As String
            Get
                Return "ValorTribIrrfD_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorTribFgtsD_CalM() As String
            Get
                Return "ValorTribFgtsD_CalM"
            End Get
        End Property
        Public ReadOnly Property CodSitF_CalM() As String
            Get
                Return "CodSitF_CalM"
            End Get
        End Property
        Public ReadOnly Property NumCotaSalFam_CalM() As String
            Get
                Return "NumCotaSalFam_CalM"
            End Get
        End Property
        Public ReadOnly Property NumFalta_CalM() As String
            Get
                Return "NumFalta_CalM"
            End Get
        End Property
        Public ReadOnly Property PorcAliqIrrf_CalM() As String
            Get
                Return "PorcAliqIrrf_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorDepIrrf_CalM() As String
            Get
                Return "ValorDepIrrf_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorDespMedIrrf_CalM() As String
            Get
                Return "ValorDespMedIrrf_CalM"
            End Get
        End Property
        Public ReadOnly Property QtdeHExtra_CalM() As String
            Get
                Return "QtdeHExtra_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorRemuneracao_CalM() As String
            Get
                Return "ValorRemuneracao_CalM"
            End Get
        End Property
        ''' <summary>
        ''' UsrCad_CalM maps to a VarChar parameter of size 8 and DataCad_CalM to a DateTime
        ''' parameter in Parameters.
        ''' </summary>
        Public ReadOnly Property UsrCad_CalM() As String
            Get
                Return "UsrCad_CalM"
            End Get
        End Property
        Public ReadOnly Property DataCad_CalM() As String
            Get
                Return "DataCad_CalM"
            End Get
        End Property
        Public ReadOnly Property Empresa_CalM() As String
            Get
                Return "Empresa_CalM"
            End Get
        End Property
        Public ReadOnly Property Obra_CalM() As String
            Get
                Return "Obra_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorBruto_CalM() As String
            Get
                Return "ValorBruto_CalM"
            End Get
        End Property
        Public ReadOnly Property CEIObra_CalM() As String
            Get
                Return "CEIObra_CalM"
            End Get
        End Property
        Public ReadOnly Property QtdeRemuneracao_CalM() As String
            Get
                Return "QtdeRemuneracao_CalM"
            End Get
        End Property
        Public ReadOnly Property PorcAliqInss_CalM() As String
            Get
                Return "PorcAliqInss_CalM"
            End Get
        End Property
        Public ReadOnly Property NumProc_CalM() As String
            Get
                Return "NumProc_CalM"
            End Get
        End Property
        Public ReadOnly Property LancManual_CalM() As String
            Get
                Return "LancManual_CalM"
            End Get
        End Property
        Public ReadOnly Property EmpresaProc_CalM() As String
            Get
                Return "EmpresaProc_CalM"
            End Get
        End Property
        Public ReadOnly Property ObraProc_CalM() As String
            Get
                Return "ObraProc_CalM"
            End Get
        End Property
        ''' <summary>
        ''' DataPgto_CalM and DataPrevistaPgto_CalM are separate columns; both are sent as DateTime
        ''' parameters with size 0.
        ''' </summary>
        Public ReadOnly Property DataPgto_CalM() As String
            Get
                Return "DataPgto_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorProvRemuneracao_CalM() As String
            Get
                Return "ValorProvRemuneracao_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorDescRemuneracao_CalM() As String
            Get
                Return "ValorDescRemuneracao_CalM"
            End Get
        End Property
        Public ReadOnly Property ValorFgtsD_CalM() As String
            Get
                Return "ValorFgtsD_CalM"
            End Get
        End Property
        Public ReadOnly Property CAP_CalM() As String
            Get
                Return "CAP_CalM"
            End Get
        End Property
        Public ReadOnly Property DataPrevistaPgto_CalM() As String
            Get
                Return "DataPrevistaPgto_CalM"
            End Get
        End Property
        Public ReadOnly Property ValSalBase_CalM() As String
            Get
                Return "ValSalBase_CalM"
            End Get
        End Property
        Public ReadOnly Property CodCargo_CalM() As String
            Get
                Return "CodCargo_CalM"
            End Get
        End Property
        Public ReadOnly Property CodDep_CalM() As String
            Get
                Return "CodDep_CalM"
            End Get
        End Property
        Public ReadOnly Property Reintegrado_CalM() As String
            Get
                Return "Reintegrado_CalM"
            End Get
        End Property
        Public ReadOnly Property BaseBrutaIRRF_CalM() As String
            Get
                Return "BaseBrutaIRRF_CalM"
            End Get
        End Property
        Public ReadOnly Property VlrDedIRRFPensao_CalM() As String
            Get
                Return "VlrDedIRRFPensao_CalM"
            End Get
        End Property
        Public ReadOnly Property IndicaCalculoIRRF_CalM() As String
            Get
                Return "IndicaCalculoIRRF_CalM"
            End Get
        End Property
        ''' <summary>
        ''' The DifFerias pair mirrors BaseBrutaIRRF_CalM and VlrDedIRRFPensao_CalM with a suffix;
        ''' they are independent columns and each has its own parameter, using the same 15, 6 pair
        ''' as the originals.
        ''' </summary>
        Public ReadOnly Property BaseBrutaIRRFDifFerias_CalM() As String
            Get
                Return "BaseBrutaIRRFDifFerias_CalM"
            End Get
        End Property
        Public ReadOnly Property VlrDedIRRFPensaoDifFerias_CalM() As String
            Get
                Return "VlrDedIRRFPensaoDifFerias_CalM"
            End Get
        End Property

    End Class

    Partial Public Class Parameters


        ''' <summary>
        ''' Each property calls CriaADODBAParameter on every read and stores nothing, so a caller
        ''' gets a parameter built from the literal name, type and sizes given here. Most amount
        ''' columns use DataTypeEnum.adDouble with the pair 18, 6; the exceptions are noted at their
        ''' members.
        ''' </summary>
        Public Shared ReadOnly Property ValorLiquido_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorLiquido_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorFgts_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorFgts_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribFgts_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorTribFgts_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribInss_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorTribInss_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribIrrf_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorTribIrrf_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribIrrfF_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorTribIrrfF_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribInssF_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorTribInssF_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribInssD_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorTribInssD_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribIrrfD_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorTribIrrfD_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribFgtsD_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorTribFgtsD_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' String columns pass SqlDbType.VarChar with a single length argument: 2 here, 8 for
        ''' UsrCad_CalM, 5 for Obra_CalM, ObraProc_CalM, CodCargo_CalM and CodDep_CalM, 20 for
        ''' CEIObra_CalM and 30 for CAP_CalM. If a column width changes, the literal here has to
        ''' change with it.
        ''' </summary>
        Public Shared ReadOnly Property CodSitF_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@CodSitF_CalM", SqlDbType.VarChar, 2)
            End Get
        End Property
        ''' <summary>
        ''' Fixed-width types such as this TinyInt pass 0 as the size; the SmallInt, Int, Bit and
        ''' DateTime members below follow the same pattern.
        ''' </summary>
        Public Shared ReadOnly Property NumCotaSalFam_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@NumCotaSalFam_CalM", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumFalta_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@NumFalta_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' Unlike the amount columns, the two rate members, this one and PorcAliqInss_CalM, pass 8,
        ''' 5 with adDouble instead of 18, 6.
        ''' </summary>
        Public Shared ReadOnly Property PorcAliqIrrf_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@PorcAliqIrrf_CalM", DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property
        Public Shared ReadOnly Property ValorDepIrrf_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorDepIrrf_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorDespMedIrrf_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorDespMedIrrf_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeHExtra_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@QtdeHExtra_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorRemuneracao_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorRemuneracao_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' VarChar of length 8; the same column is named by UsrCad_CalM in both name classes.
        ''' </summary>
        Public Shared ReadOnly Property UsrCad_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@UsrCad_CalM", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@DataCad_CalM", SqlDbType.DateTime, 0)
            End Get
        End Property
        ''' <summary>
        ''' Empresa_CalM and EmpresaProc_CalM are both SmallInt, and Obra_CalM and ObraProc_CalM are
        ''' both VarChar of 5, so each pair of related columns is declared alike.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@Empresa_CalM", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@Obra_CalM", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property ValorBruto_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorBruto_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property CEIObra_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@CEIObra_CalM", SqlDbType.VarChar, 20)
            End Get
        End Property
        ''' <summary>
        ''' QtdeRemuneracao_CalM is sent as SmallInt, while the amount ValorRemuneracao_CalM above
        ''' uses adDouble with 18, 6.
        ''' </summary>
        Public Shared ReadOnly Property QtdeRemuneracao_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@QtdeRemuneracao_CalM", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PorcAliqInss_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@PorcAliqInss_CalM", DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property
        ''' <summary>
        ''' NumProc_CalM is the one Int member; it travels with EmpresaProc_CalM and ObraProc_CalM,
        ''' declared just below.
        ''' </summary>
        Public Shared ReadOnly Property NumProc_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@NumProc_CalM", SqlDbType.Int, 0)
            End Get
        End Property
        ''' <summary>
        ''' Bit with size 0; LancManual_CalM is the one Bit member in this list.
        ''' </summary>
        Public Shared ReadOnly Property LancManual_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@LancManual_CalM", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EmpresaProc_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@EmpresaProc_CalM", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObraProc_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ObraProc_CalM", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property DataPgto_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@DataPgto_CalM", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValorProvRemuneracao_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorProvRemuneracao_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorDescRemuneracao_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorDescRemuneracao_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorFgtsD_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValorFgtsD_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' At 30, CAP_CalM is the widest VarChar in this list.
        ''' </summary>
        Public Shared ReadOnly Property CAP_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@CAP_CalM", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property DataPrevistaPgto_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@DataPrevistaPgto_CalM", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValSalBase_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@ValSalBase_CalM", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property CodCargo_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@CodCargo_CalM", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property CodDep_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@CodDep_CalM", SqlDbType.VarChar, 5)
            End Get
        End Property
        ''' <summary>
        ''' Reintegrado_CalM and IndicaCalculoIRRF_CalM are sent as TinyInt, like
        ''' NumCotaSalFam_CalM.
        ''' </summary>
        Public Shared ReadOnly Property Reintegrado_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@Reintegrado_CalM", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' The last four amount members pass 15, 6 with adDouble rather than the 18, 6 used for the
        ''' other amounts; keep that pair when copying one of them to add a column.
        ''' </summary>
        Public Shared ReadOnly Property BaseBrutaIRRF_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@BaseBrutaIRRF_CalM", DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property
        Public Shared ReadOnly Property VlrDedIRRFPensao_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@VlrDedIRRFPensao_CalM", DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property
        Public Shared ReadOnly Property IndicaCalculoIRRF_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@IndicaCalculoIRRF_CalM", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property BaseBrutaIRRFDifFerias_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@BaseBrutaIRRFDifFerias_CalM", DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property
        Public Shared ReadOnly Property VlrDedIRRFPensaoDifFerias_CalM() As Parameter
            Get
                Return CriaADODBAParameter("@VlrDedIRRFPensaoDifFerias_CalM", DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds the same 51 names as CalculoMesColumnNames, in the same order, as Const fields hidden
    ''' from COM. Constants are compile-time values that the compiler copies into calling code, so
    ''' changing one requires recompiling every caller. Unlike the properties, they can also be used
    ''' where a constant expression is required, such as attribute arguments.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' The values are plain column names without the "@" prefix; comparing one against a
        ''' parameter name from Parameters needs the prefix added first.
        ''' </summary>
        Public Const NumCapRH_CalM As String = "NumCapRH_CalM"
        Public Const DataFolha_CalM As String = "DataFolha_CalM"
        Public Const NumFunc_CalM As String = "NumFunc_CalM"
        Public Const QtdeHora_CalM As String = "QtdeHora_CalM"
        Public Const ValorProvento_CalM As String = "ValorProvento_CalM"
        Public Const ValorDesconto_CalM As String = "ValorDesconto_CalM"
        Public Const ValorLiquido_CalM As String = "ValorLiquido_CalM"
        Public Const ValorFgts_CalM As String = "ValorFgts_CalM"
        Public Const ValorTribFgts_CalM As String = "ValorTribFgts_CalM"
        Public Const ValorTribInss_CalM As String = "ValorTribInss_CalM"
        Public Const ValorTribIrrf_CalM As String = "ValorTribIrrf_CalM"
        Public Const ValorTribIrrfF_CalM As String = "ValorTribIrrfF_CalM"
        Public Const ValorTribInssF_CalM As String = "ValorTribInssF_CalM"
        Public Const ValorTribInssD_CalM As String = "ValorTribInssD_CalM"
        Public Const ValorTribIrrfD_CalM As String = "ValorTribIrrfD_CalM"
        Public Const ValorTribFgtsD_CalM As String = "ValorTribFgtsD_CalM"
        Public Const CodSitF_CalM As String = "CodSitF_CalM"
        Public Const NumCotaSalFam_CalM As String = "NumCotaSalFam_CalM"
        Public Const NumFalta_CalM As String = "NumFalta_CalM"
        Public Const PorcAliqIrrf_CalM As String = "PorcAliqIrrf_CalM"
        Public Const ValorDepIrrf_CalM As String = "ValorDepIrrf_CalM"
        Public Const ValorDespMedIrrf_CalM As String = "ValorDespMedIrrf_CalM"
        Public Const QtdeHExtra_CalM As String = "QtdeHExtra_CalM"
        Public Const ValorRemuneracao_CalM As String = "ValorRemuneracao_CalM"
        Public Const UsrCad_CalM As String = "UsrCad_CalM"
        Public Const DataCad_CalM As String = "DataCad_CalM"
        Public Const Empresa_CalM As String = "Empresa_CalM"
        Public Const Obra_CalM As String = "Obra_CalM"
        Public Const ValorBruto_CalM As String = "ValorBruto_CalM"
        Public Const CEIObra_CalM As String = "CEIObra_CalM"
        Public Const QtdeRemuneracao_CalM As String = "QtdeRemuneracao_CalM"
        Public Const PorcAliqInss_CalM As String = "PorcAliqInss_CalM"
        Public Const NumProc_CalM As String = "NumProc_CalM"
        Public Const LancManual_CalM As String = "LancManual_CalM"
        Public Const EmpresaProc_CalM As String = "EmpresaProc_CalM"
        Public Const ObraProc_CalM As String = "ObraProc_CalM"
        Public Const DataPgto_CalM As String = "DataPgto_CalM"
        Public Const ValorProvRemuneracao_CalM As String = "ValorProvRemuneracao_CalM"
        Public Const ValorDescRemuneracao_CalM As String = "ValorDescRemuneracao_CalM"
        Public Const ValorFgtsD_CalM As String = "ValorFgtsD_CalM"
        Public Const CAP_CalM As String = "CAP_CalM"
        Public Const DataPrevistaPgto_CalM As String = "DataPrevistaPgto_CalM"
        Public Const ValSalBase_CalM As String = "ValSalBase_CalM"
        Public Const CodCargo_CalM As String = "CodCargo_CalM"
        Public Const CodDep_CalM As String = "CodDep_CalM"
        Public Const Reintegrado_CalM As String = "Reintegrado_CalM"
        Public Const BaseBrutaIRRF_CalM As String = "BaseBrutaIRRF_CalM"
        Public Const VlrDedIRRFPensao_CalM As String = "VlrDedIRRFPensao_CalM"
        Public Const IndicaCalculoIRRF_CalM As String = "IndicaCalculoIRRF_CalM"
        Public Const BaseBrutaIRRFDifFerias_CalM As String = "BaseBrutaIRRFDifFerias_CalM"
        ''' <summary>
        ''' Last entry; a new column has to be appended here, to CalculoMesColumnNames and, if it is
        ''' sent as a parameter, to Parameters.
        ''' </summary>
        Public Const VlrDedIRRFPensaoDifFerias_CalM As String = "VlrDedIRRFPensaoDifFerias_CalM"

        ''' <summary>
        ''' Instances carry no data because every member is Const; this public constructor only
        ''' calls the Object base constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New()

        End Sub
    End Class
End Class
