Partial Public MustInherit Class _Calculo
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Parameters Class "

    Partial Public Class Parameters
        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ValTribIrrfF_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ValTribIrrfF_Cal() As UAUADODB.Parameter
            Get
                ' Every read of this property calls the factory again, and nothing is cached
                ' in this class. The parameter name is the column name with a leading "@", so
                ' it must stay in step with the matching ColumnNames constant and
                ' CalculoColumnNames property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTribIrrfF_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ValTribInssF_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ValTribInssF_Cal() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTribInssF_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ValTribInssD_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ValTribInssD_Cal() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTribInssD_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ValTribIrrfD_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ValTribIrrfD_Cal() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTribIrrfD_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ValTribFgtsD_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ValTribFgtsD_Cal() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTribFgtsD_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [CodSitF_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property CodSitF_Cal() As UAUADODB.Parameter
            Get
                ' This is the narrowest text parameter, at 2 characters. Keep the size equal
                ' to the column width whenever the table changes.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodSitF_Cal", SqlDbType.VarChar, 2)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [NumCotaSalFam_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property NumCotaSalFam_Cal() As UAUADODB.Parameter
            Get
                ' Size 0 is passed for fixed-width types, because their length comes from the
                ' type itself. A SQL Server tinyint holds only 0 to 255, so negative counts or
                ' counts above 255 do not fit.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCotaSalFam_Cal", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [NumFalta_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property NumFalta_Cal() As UAUADODB.Parameter
            Get
                ' This column uses the same 18, 6 shape as the money amounts, not an integer
                ' type. Fractional values can therefore be stored.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumFalta_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [PorcAliqIrrf_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property PorcAliqIrrf_Cal() As UAUADODB.Parameter
            Get
                ' This column uses 8, 5 instead of the 18, 6 used for amounts. Read as
                ' precision and scale, that leaves 3 integer digits, so 999.99999 is the
                ' largest value that fits.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcAliqIrrf_Cal", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ValDepIrrf_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ValDepIrrf_Cal() As UAUADODB.Parameter
            Get
                ' This is the same 18, 6 shape as the other amounts. Changing it here alone
                ' would make this parameter differ from its sibling columns.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDepIrrf_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ValDespMedIrrf_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ValDespMedIrrf_Cal() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDespMedIrrf_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [QtdeHExtra_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property QtdeHExtra_Cal() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeHExtra_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ValRemuneracao_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ValRemuneracao_Cal() As UAUADODB.Parameter
            Get
                ' This is the same 18, 6 shape as the other amounts.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValRemuneracao_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [UsrCad_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property UsrCad_Cal() As UAUADODB.Parameter
            Get
                ' The text is limited to 8 characters. Keep this in step with the column
                ' width.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_Cal", SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [DataCad_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property DataCad_Cal() As UAUADODB.Parameter
            Get
                ' This is a fixed-width date parameter, so the size is 0. SQL Server datetime
                ' rounds the time part to about one three-hundredth of a second, so a value
                ' read back may not equal the value sent to the millisecond.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_Cal", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [Empresa_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_Cal() As UAUADODB.Parameter
            Get
                ' A SQL Server smallint holds -32768 to 32767. This column is declared with
                ' the same type as EmpresaProc_Cal.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_Cal", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [Obra_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property Obra_Cal() As UAUADODB.Parameter
            Get
                ' The text is limited to 5 characters, the same width as ObraProc_Cal,
                ' CodCargo_Cal and CodDep_Cal. Widening one of these alone makes it differ
                ' from the others.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_Cal", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ValBruto_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ValBruto_Cal() As UAUADODB.Parameter
            Get
                ' This is the same 18, 6 shape as the other amounts.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValBruto_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [CEIObra_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property CEIObra_Cal() As UAUADODB.Parameter
            Get
                ' The text is limited to 20 characters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CEIObra_Cal", SqlDbType.VarChar, 20)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [QtdeRemuneracao_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property QtdeRemuneracao_Cal() As UAUADODB.Parameter
            Get
                ' This is a smallint, so values outside -32768 to 32767 do not fit. The size
                ' is 0 because the type is fixed width.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeRemuneracao_Cal", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [PorcAliqInss_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property PorcAliqInss_Cal() As UAUADODB.Parameter
            Get
                ' This column uses the same 8, 5 shape as PorcAliqIrrf_Cal, so 999.99999 is
                ' the largest value if the pair is read as precision and scale. Keep the two
                ' in step.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcAliqInss_Cal", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [NumProc_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property NumProc_Cal() As UAUADODB.Parameter
            Get
                ' This is a 32-bit int, the widest integer parameter in this class. The size
                ' is 0 because the type is fixed width.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc_Cal", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [LancManual_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property LancManual_Cal() As UAUADODB.Parameter
            Get
                ' A SQL Server bit stores only 0 or 1, and any nonzero value is stored as 1.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@LancManual_Cal", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [EmpresaProc_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property EmpresaProc_Cal() As UAUADODB.Parameter
            Get
                ' This column is declared with the same smallint type as Empresa_Cal. Changing
                ' one without the other makes them differ.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_Cal", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ObraProc_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ObraProc_Cal() As UAUADODB.Parameter
            Get
                ' The text is limited to 5 characters, the same as Obra_Cal. Keep the two
                ' widths equal.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraProc_Cal", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [DataPgto_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property DataPgto_Cal() As UAUADODB.Parameter
            Get
                ' This column uses the same datetime type and 0 size as DataCad_Cal and
                ' DataPrevistaPgto_Cal.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataPgto_Cal", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ValProvRemuneracao_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ValProvRemuneracao_Cal() As UAUADODB.Parameter
            Get
                ' This is the same 18, 6 shape as the other amounts.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValProvRemuneracao_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ValDescRemuneracao_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ValDescRemuneracao_Cal() As UAUADODB.Parameter
            Get
                ' This is the same 18, 6 shape as the other amounts.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValDescRemuneracao_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ValFgtsD_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ValFgtsD_Cal() As UAUADODB.Parameter
            Get
                ' This is the same 18, 6 shape as the other amounts.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValFgtsD_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [CAP_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property CAP_Cal() As UAUADODB.Parameter
            Get
                ' The text is limited to 30 characters, the widest text parameter in this
                ' class.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CAP_Cal", SqlDbType.VarChar, 30)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [DataPrevistaPgto_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property DataPrevistaPgto_Cal() As UAUADODB.Parameter
            Get
                ' This column uses the same datetime type and 0 size as DataPgto_Cal, so the
                ' same rounding of the time part applies.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataPrevistaPgto_Cal", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [ValSalBase_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property ValSalBase_Cal() As UAUADODB.Parameter
            Get
                ' This is the same 18, 6 shape as the other amounts.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValSalBase_Cal", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [CodCargo_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property CodCargo_Cal() As UAUADODB.Parameter
            Get
                ' The text is limited to 5 characters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCargo_Cal", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [CodDep_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property CodDep_Cal() As UAUADODB.Parameter
            Get
                ' The text is limited to 5 characters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodDep_Cal", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [Reintegrado_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property Reintegrado_Cal() As UAUADODB.Parameter
            Get
                ' This is a tinyint, holding 0 to 255. It is a wider range than
                ' LancManual_Cal, which is a bit holding only 0 or 1.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Reintegrado_Cal", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [BaseBrutaIRRF_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property BaseBrutaIRRF_Cal() As UAUADODB.Parameter
            Get
                ' This column uses 15, 6 instead of the 18, 6 used for most amounts. Read as
                ' precision and scale, that leaves 9 integer digits, so 999999999.999999 is
                ' the largest value that fits.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BaseBrutaIRRF_Cal", UAUADODB.DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [VlrDedIRRFPensao_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property VlrDedIRRFPensao_Cal() As UAUADODB.Parameter
            Get
                ' This column uses the same 15, 6 shape as BaseBrutaIRRF_Cal.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VlrDedIRRFPensao_Cal", UAUADODB.DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [IndicaCalculoIRRF_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property IndicaCalculoIRRF_Cal() As UAUADODB.Parameter
            Get
                ' This is a tinyint, so only 0 to 255 fit.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IndicaCalculoIRRF_Cal", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [BaseBrutaIRRFDifFerias_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property BaseBrutaIRRFDifFerias_Cal() As UAUADODB.Parameter
            Get
                ' This column uses the same 15, 6 shape as BaseBrutaIRRF_Cal. Keep the two in
                ' step.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BaseBrutaIRRFDifFerias_Cal", UAUADODB.DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property

        ''' <summary>
        ''' Shared read-only property returning a new parameter object for the [VlrDedIRRFPensaoDifFerias_Cal] column.
        ''' </summary>
        Public Shared ReadOnly Property VlrDedIRRFPensaoDifFerias_Cal() As UAUADODB.Parameter
            Get
                ' This column uses the same 15, 6 shape as VlrDedIRRFPensao_Cal.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VlrDedIRRFPensaoDifFerias_Cal", UAUADODB.DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property

    End Class

#End Region

#Region "Column Name Classes"

    ''' <summary>
    ''' Table/view property string names for the Calculo table/view.
    ''' </summary>
    <ComClass()> _
    Public Class CalculoColumnNames

        ''' <summary>
        ''' Read-only property returns the string 'NumCapRH_Cal'.
        ''' </summary>
        Public ReadOnly Property NumCapRH_Cal() As String
            Get
                ' COM clients can reach only instance members, not shared members or
                ' constants. For that reason, each name from ColumnNames is repeated here as
                ' an instance read-only property. Both lists must be kept identical in
                ' spelling, or COM and .NET callers will address different columns.
                Return "NumCapRH_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'DataFolha_Cal'.
        ''' </summary>
        Public ReadOnly Property DataFolha_Cal() As String
            Get
                Return "DataFolha_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'NumFunc_Cal'.
        ''' </summary>
        Public ReadOnly Property NumFunc_Cal() As String
            Get
                Return "NumFunc_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'QtdeHora_Cal'.
        ''' </summary>
        Public ReadOnly Property QtdeHora_Cal() As String
            Get
                Return "QtdeHora_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValProvento_Cal'.
        ''' </summary>
        Public ReadOnly Property ValProvento_Cal() As String
            Get
                Return "ValProvento_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValDesconto_Cal'.
        ''' </summary>
        Public ReadOnly Property ValDesconto_Cal() As String
            Get
                Return "ValDesconto_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValLiquido_Cal'.
        ''' </summary>
        Public ReadOnly Property ValLiquido_Cal() As String
            Get
                Return "ValLiquido_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValFgts_Cal'.
        ''' </summary>
        Public ReadOnly Property ValFgts_Cal() As String
            Get
                Return "ValFgts_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValTribFgts_Cal'.
        ''' </summary>
        Public ReadOnly Property ValTribFgts_Cal() As String
            Get
                Return "ValTribFgts_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValTribInss_Cal'.
        ''' </summary>
        Public ReadOnly Property ValTribInss_Cal() As String
            Get
                Return "ValTribInss_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValTribIrrf_Cal'.
        ''' </summary>
        Public ReadOnly Property ValTribIrrf_Cal() As String
            Get
                Return "ValTribIrrf_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValTribIrrfF_Cal'.
        ''' </summary>
        Public ReadOnly Property ValTribIrrfF_Cal() As String
            Get
                Return "ValTribIrrfF_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValTribInssF_Cal'.
        ''' </summary>
        Public ReadOnly Property ValTribInssF_Cal() As String
            Get
                Return "ValTribInssF_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValTribInssD_Cal'.
        ''' </summary>
        Public ReadOnly Property ValTribInssD_Cal() As String
            Get
                Return "ValTribInssD_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValTribIrrfD_Cal'.
        ''' </summary>
        Public ReadOnly Property ValTribIrrfD_Cal() As String
            Get
                Return "ValTribIrrfD_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValTribFgtsD_Cal'.
        ''' </summary>
        Public ReadOnly Property ValTribFgtsD_Cal() As String
            Get
                Return "ValTribFgtsD_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'CodSitF_Cal'.
        ''' </summary>
        Public ReadOnly Property CodSitF_Cal() As String
            Get
                Return "CodSitF_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'NumCotaSalFam_Cal'.
        ''' </summary>
        Public ReadOnly Property NumCotaSalFam_Cal() As String
            Get
                Return "NumCotaSalFam_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'NumFalta_Cal'.
        ''' </summary>
        Public ReadOnly Property NumFalta_Cal() As String
            Get
                Return "NumFalta_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'PorcAliqIrrf_Cal'.
        ''' </summary>
        Public ReadOnly Property PorcAliqIrrf_Cal() As String
            Get
                Return "PorcAliqIrrf_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValDepIrrf_Cal'.
        ''' </summary>
        Public ReadOnly Property ValDepIrrf_Cal() As String
            Get
                Return "ValDepIrrf_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValDespMedIrrf_Cal'.
        ''' </summary>
        Public ReadOnly Property ValDespMedIrrf_Cal() As String
            Get
                Return "ValDespMedIrrf_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'QtdeHExtra_Cal'.
        ''' </summary>
        Public ReadOnly Property QtdeHExtra_Cal() As String
            Get
                Return "QtdeHExtra_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValRemuneracao_Cal'.
        ''' </summary>
        Public ReadOnly Property ValRemuneracao_Cal() As String
            Get
                Return "ValRemuneracao_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'UsrCad_Cal'.
        ''' </summary>
        Public ReadOnly Property UsrCad_Cal() As String
            Get
                Return "UsrCad_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'DataCad_Cal'.
        ''' </summary>
        Public ReadOnly Property DataCad_Cal() As String
            Get
                Return "DataCad_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'Empresa_Cal'.
        ''' </summary>
        Public ReadOnly Property Empresa_Cal() As String
            Get
                Return "Empresa_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'Obra_Cal'.
        ''' </summary>
        Public ReadOnly Property Obra_Cal() As String
            Get
                Return "Obra_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValBruto_Cal'.
        ''' </summary>
        Public ReadOnly Property ValBruto_Cal() As String
            Get
                Return "ValBruto_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'CEIObra_Cal'.
        ''' </summary>
        Public ReadOnly Property CEIObra_Cal() As String
            Get
                Return "CEIObra_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'QtdeRemuneracao_Cal'.
        ''' </summary>
        Public ReadOnly Property QtdeRemuneracao_Cal() As String
            Get
                Return "QtdeRemuneracao_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'PorcAliqInss_Cal'.
        ''' </summary>
        Public ReadOnly Property PorcAliqInss_Cal() As String
            Get
                Return "PorcAliqInss_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'NumProc_Cal'.
        ''' </summary>
        Public ReadOnly Property NumProc_Cal() As String
            Get
                Return "NumProc_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'LancManual_Cal'.
        ''' </summary>
        Public ReadOnly Property LancManual_Cal() As String
            Get
                Return "LancManual_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'EmpresaProc_Cal'.
        ''' </summary>
        Public ReadOnly Property EmpresaProc_Cal() As String
            Get
                Return "EmpresaProc_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ObraProc_Cal'.
        ''' </summary>
        Public ReadOnly Property ObraProc_Cal() As String
            Get
                Return "ObraProc_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'DataPgto_Cal'.
        ''' </summary>
        Public ReadOnly Property DataPgto_Cal() As String
            Get
                Return "DataPgto_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValProvRemuneracao_Cal'.
        ''' </summary>
        Public ReadOnly Property ValProvRemuneracao_Cal() As String
            Get
                Return "ValProvRemuneracao_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValDescRemuneracao_Cal'.
        ''' </summary>
        Public ReadOnly Property ValDescRemuneracao_Cal() As String
            Get
                Return "ValDescRemuneracao_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValFgtsD_Cal'.
        ''' </summary>
        Public ReadOnly Property ValFgtsD_Cal() As String
            Get
                Return "ValFgtsD_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'CAP_Cal'.
        ''' </summary>
        Public ReadOnly Property CAP_Cal() As String
            Get
                Return "CAP_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'DataPrevistaPgto_Cal'.
        ''' </summary>
        Public ReadOnly Property DataPrevistaPgto_Cal() As String
            Get
                Return "DataPrevistaPgto_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'ValSalBase_Cal'.
        ''' </summary>
        Public ReadOnly Property ValSalBase_Cal() As String
            Get
                Return "ValSalBase_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'CodCargo_Cal'.
        ''' </summary>
        Public ReadOnly Property CodCargo_Cal() As String
            Get
                Return "CodCargo_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'CodDep_Cal'.
        ''' </summary>
        Public ReadOnly Property CodDep_Cal() As String
            Get
                Return "CodDep_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'Reintegrado_Cal'.
        ''' </summary>
        Public ReadOnly Property Reintegrado_Cal() As String
            Get
                Return "Reintegrado_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'BaseBrutaIRRF_Cal'.
        ''' </summary>
        Public ReadOnly Property BaseBrutaIRRF_Cal() As String
            Get
                Return "BaseBrutaIRRF_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'VlrDedIRRFPensao_Cal'.
        ''' </summary>
        Public ReadOnly Property VlrDedIRRFPensao_Cal() As String
            Get
                Return "VlrDedIRRFPensao_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'IndicaCalculoIRRF_Cal'.
        ''' </summary>
        Public ReadOnly Property IndicaCalculoIRRF_Cal() As String
            Get
                Return "IndicaCalculoIRRF_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'BaseBrutaIRRFDifFerias_Cal'.
        ''' </summary>
        Public ReadOnly Property BaseBrutaIRRFDifFerias_Cal() As String
            Get
                Return "BaseBrutaIRRFDifFerias_Cal"
            End Get
        End Property

        ''' <summary>
        ''' Read-only property returns the string 'VlrDedIRRFPensaoDifFerias_Cal'.
        ''' </summary>
        Public ReadOnly Property VlrDedIRRFPensaoDifFerias_Cal() As String
            Get
                ' When a column is added or renamed, update this class, the ColumnNames
                ' constants and the Parameters property together.
                Return "VlrDedIRRFPensaoDifFerias_Cal"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Table/view property string names for the Calculo table/view.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Read-only property returns the string 'NumCapRH_Cal'.
        ''' </summary>
        Public Const NumCapRH_Cal As String = "NumCapRH_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'DataFolha_Cal'.
        ''' </summary>
        Public Const DataFolha_Cal As String = "DataFolha_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'NumFunc_Cal'.
        ''' </summary>
        Public Const NumFunc_Cal As String = "NumFunc_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'QtdeHora_Cal'.
        ''' </summary>
        Public Const QtdeHora_Cal As String = "QtdeHora_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValProvento_Cal'.
        ''' </summary>
        Public Const ValProvento_Cal As String = "ValProvento_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValDesconto_Cal'.
        ''' </summary>
        Public Const ValDesconto_Cal As String = "ValDesconto_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValLiquido_Cal'.
        ''' </summary>
        Public Const ValLiquido_Cal As String = "ValLiquido_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValFgts_Cal'.
        ''' </summary>
        Public Const ValFgts_Cal As String = "ValFgts_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValTribFgts_Cal'.
        ''' </summary>
        Public Const ValTribFgts_Cal As String = "ValTribFgts_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValTribInss_Cal'.
        ''' </summary>
        Public Const ValTribInss_Cal As String = "ValTribInss_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValTribIrrf_Cal'.
        ''' </summary>
        Public Const ValTribIrrf_Cal As String = "ValTribIrrf_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValTribIrrfF_Cal'.
        ''' </summary>
        Public Const ValTribIrrfF_Cal As String = "ValTribIrrfF_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValTribInssF_Cal'.
        ''' </summary>
        Public Const ValTribInssF_Cal As String = "ValTribInssF_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValTribInssD_Cal'.
        ''' </summary>
        Public Const ValTribInssD_Cal As String = "ValTribInssD_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValTribIrrfD_Cal'.
        ''' </summary>
        Public Const ValTribIrrfD_Cal As String = "ValTribIrrfD_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValTribFgtsD_Cal'.
        ''' </summary>
        Public Const ValTribFgtsD_Cal As String = "ValTribFgtsD_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'CodSitF_Cal'.
        ''' </summary>
        Public Const CodSitF_Cal As String = "CodSitF_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'NumCotaSalFam_Cal'.
        ''' </summary>
        Public Const NumCotaSalFam_Cal As String = "NumCotaSalFam_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'NumFalta_Cal'.
        ''' </summary>
        Public Const NumFalta_Cal As String = "NumFalta_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'PorcAliqIrrf_Cal'.
        ''' </summary>
        Public Const PorcAliqIrrf_Cal As String = "PorcAliqIrrf_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValDepIrrf_Cal'.
        ''' </summary>
        Public Const ValDepIrrf_Cal As String = "ValDepIrrf_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValDespMedIrrf_Cal'.
        ''' </summary>
        Public Const ValDespMedIrrf_Cal As String = "ValDespMedIrrf_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'QtdeHExtra_Cal'.
        ''' </summary>
        Public Const QtdeHExtra_Cal As String = "QtdeHExtra_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValRemuneracao_Cal'.
        ''' </summary>
        Public Const ValRemuneracao_Cal As String = "ValRemuneracao_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'UsrCad_Cal'.
        ''' </summary>
        Public Const UsrCad_Cal As String = "UsrCad_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'DataCad_Cal'.
        ''' </summary>
        Public Const DataCad_Cal As String = "DataCad_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'Empresa_Cal'.
        ''' </summary>
        Public Const Empresa_Cal As String = "Empresa_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'Obra_Cal'.
        ''' </summary>
        Public Const Obra_Cal As String = "Obra_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValBruto_Cal'.
        ''' </summary>
        Public Const ValBruto_Cal As String = "ValBruto_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'CEIObra_Cal'.
        ''' </summary>
        Public Const CEIObra_Cal As String = "CEIObra_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'QtdeRemuneracao_Cal'.
        ''' </summary>
        Public Const QtdeRemuneracao_Cal As String = "QtdeRemuneracao_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'PorcAliqInss_Cal'.
        ''' </summary>
        Public Const PorcAliqInss_Cal As String = "PorcAliqInss_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'NumProc_Cal'.
        ''' </summary>
        Public Const NumProc_Cal As String = "NumProc_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'LancManual_Cal'.
        ''' </summary>
        Public Const LancManual_Cal As String = "LancManual_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'EmpresaProc_Cal'.
        ''' </summary>
        Public Const EmpresaProc_Cal As String = "EmpresaProc_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ObraProc_Cal'.
        ''' </summary>
        Public Const ObraProc_Cal As String = "ObraProc_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'DataPgto_Cal'.
        ''' </summary>
        Public Const DataPgto_Cal As String = "DataPgto_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValProvRemuneracao_Cal'.
        ''' </summary>
        Public Const ValProvRemuneracao_Cal As String = "ValProvRemuneracao_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValDescRemuneracao_Cal'.
        ''' </summary>
        Public Const ValDescRemuneracao_Cal As String = "ValDescRemuneracao_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValFgtsD_Cal'.
        ''' </summary>
        Public Const ValFgtsD_Cal As String = "ValFgtsD_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'CAP_Cal'.
        ''' </summary>
        Public Const CAP_Cal As String = "CAP_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'DataPrevistaPgto_Cal'.
        ''' </summary>
        Public Const DataPrevistaPgto_Cal As String = "DataPrevistaPgto_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'ValSalBase_Cal'.
        ''' </summary>
        Public Const ValSalBase_Cal As String = "ValSalBase_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'CodCargo_Cal'.
        ''' </summary>
        Public Const CodCargo_Cal As String = "CodCargo_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'CodDep_Cal'.
        ''' </summary>
        Public Const CodDep_Cal As String = "CodDep_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'Reintegrado_Cal'.
        ''' </summary>
        Public Const Reintegrado_Cal As String = "Reintegrado_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'BaseBrutaIRRF_Cal'.
        ''' </summary>
        Public Const BaseBrutaIRRF_Cal As String = "BaseBrutaIRRF_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'VlrDedIRRFPensao_Cal'.
        ''' </summary>
        Public Const VlrDedIRRFPensao_Cal As String = "VlrDedIRRFPensao_Cal"
        ''' <summary>
        ''' Read-only property returns the string 'IndicaCalculoIRRF_Cal'.
        ''' </summary>
        Public Const IndicaCalculoIRRF_Cal As String = "IndicaCalculoIRRF_Cal"
        ''' <summary>
        ''' This value must match the BaseBrutaIRRFDifFerias_Cal property in CalculoColumnNames.
        ''' Constants are copied into the callers that use them at build time, so renaming one
        ''' requires rebuilding those callers.
        ''' </summary>
        Public Const BaseBrutaIRRFDifFerias_Cal As String = "BaseBrutaIRRFDifFerias_Cal"
        Public Const VlrDedIRRFPensaoDifFerias_Cal As String = "VlrDedIRRFPensaoDifFerias_Cal"

    End Class

#End Region

End Class
