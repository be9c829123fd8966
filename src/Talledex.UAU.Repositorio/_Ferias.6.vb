' Supplies the names used to move _Ferias rows to and from the database. The nested Parameters
' class builds ADO parameter objects through UAUADODBUtil.CriaADODBAParameter, and
' FeriasColumnNames hands out the matching column-name strings to .NET and COM callers. Every
' parameter name here is a FeriasColumnNames string with "@" in front, and the shared names run in
' the same order in both lists, so a column added to one belongs in the other at the same
' position. Neither class keeps any state, so members can be read in any order and any number of
' times.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Ferias
    Inherits SqlClientEntity

#Region "Parameters"
    Partial Public Class Parameters
        ''' <summary>
        ''' Shared ReadOnly, so callers read it as _Ferias.Parameters.ValGratificacao_Fer with no
        ''' instance. No field holds the result, so each read runs the factory call again.
        ''' </summary>
        Public Shared ReadOnly Property ValGratificacao_Fer() As UAUADODB.Parameter
            Get
                ' Amounts go as adDouble, a binary floating type, so decimal values are not always
                ' exact. For example, 0.1 + 0.2 comes out as 0.30000000000000004, so round before
                ' comparing totals built from these fields.
                Return UAUADODBUtil.CriaADODBAParameter("@ValGratificacao_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' Passes UAUADODB.DataTypeEnum.adDouble rather than a SqlDbType, so CriaADODBAParameter is
        ''' called with both enum types. In this class every adDouble call passes two trailing
        ''' numbers, and every SqlDbType call passes one.
        ''' </summary>
        Public Shared ReadOnly Property ValLicencaRemun_Fer() As UAUADODB.Parameter
            Get
                ' A Double keeps about 15 to 17 significant digits. An amount such as
                ' 123456789012.345678 has 18 digits and cannot be held exactly, whatever numbers
                ' follow the type.
                Return UAUADODBUtil.CriaADODBAParameter("@ValLicencaRemun_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' DataPgto_Fer and DataPrevistaPgto_Fer at the end are separate parameters with the same
        ''' DateTime declaration, so set each one from its own value.
        ''' </summary>
        Public Shared ReadOnly Property DataPgto_Fer() As UAUADODB.Parameter
            Get
                ' SQL Server DateTime only holds years 1753 through 9999, so DateTime.MinValue
                ' (year 1) is out of range for this parameter. The same limit applies to every
                ' DateTime parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_Fer", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_Fer() As UAUADODB.Parameter
            Get
                ' For VarChar the third argument is the maximum length, 8 characters here. Keep it
                ' in step with the column's width whenever either one changes.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Fer", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_Fer() As UAUADODB.Parameter
            Get
                ' SQL Server DateTime keeps time only in steps of about 1/300 second. For example,
                ' 10:15:30.999 is stored as 10:15:31.000, so a DataCad_Fer value read back may not
                ' match the ticks that were sent.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Fer", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumFer_Fer() As UAUADODB.Parameter
            Get
                ' SmallInt holds -32768 to 32767, so the value sent here must stay within that
                ' range.
                Return UAUADODBUtil.CriaADODBAParameter("@NumFer_Fer", SqlDbType.SmallInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Int holds -2,147,483,648 to 2,147,483,647, which fits any VB Integer. A Long outside
        ''' that range does not fit.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_Fer", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataAnoAq_Fer() As UAUADODB.Parameter
            Get
                ' DataAnoAq_Fer takes a full DateTime. Any time part passed with the date is kept
                ' and is subject to the 1/300 second rounding described at DataCad_Fer.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAq_Fer", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Coletiva_Fer() As UAUADODB.Parameter
            Get
                ' Bit flags carry only 0 or 1. The 0 size matches the other fixed-size types here
                ' (DateTime, Int, SmallInt and TinyInt), which take no length.
                Return UAUADODBUtil.CriaADODBAParameter("@Coletiva_Fer", SqlDbType.Bit, 0)
            End Get
        End Property
        ''' <summary>
        ''' NumProc_Fer is Int, EmpresaProc_Fer is SmallInt and ObraProc_Fer is VarChar 5. These
        ''' related-looking fields have three different types, so set each value from a .NET type
        ''' that matches its own declaration.
        ''' </summary>
        Public Shared ReadOnly Property NumProc_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_Fer", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DescVerbaFixa_Fer() As UAUADODB.Parameter
            Get
                ' One of several Bit parameters in this class. The size stays 0 for every one of
                ' them, so copying a neighbour's declaration is fine here but not for the VarChar
                ' or adDouble fields.
                Return UAUADODBUtil.CriaADODBAParameter("@DescVerbaFixa_Fer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CalcDsrHxAdicNot_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CalcDsrHxAdicNot_Fer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CalcSobPerAquisitivo_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CalcSobPerAquisitivo_Fer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EmpresaProc_Fer() As UAUADODB.Parameter
            Get
                ' SmallInt again, so values are limited to -32768 to 32767.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_Fer", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObraProc_Fer() As UAUADODB.Parameter
            Get
                ' VarChar length 5, the same width used for CodCargo_Fer and CodDep_Fer. Keep it
                ' in step with the column.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_Fer", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property ValTribFgtsD_Fer() As UAUADODB.Parameter
            Get
                ' Declared exactly like ValFgtsD_Fer below, with the same type and the same 18 and
                ' 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTribFgtsD_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValFgtsD_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValFgtsD_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property LicencaRemunerada_Fer() As UAUADODB.Parameter
            Get
                ' LicencaRemunerada_Fer is a Bit, while ValLicencaRemun_Fer and
                ' QtdeDiasLicRemunerada_Fer are adDouble. Names that look alike carry different
                ' types, so check the declaration before assigning a value.
                Return UAUADODBUtil.CriaADODBAParameter("@LicencaRemunerada_Fer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CAP_Fer() As UAUADODB.Parameter
            Get
                ' VarChar length 30. Keep it equal to the column's width.
                Return UAUADODBUtil.CriaADODBAParameter("@CAP_Fer", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property ValTribIrrf_Fer() As UAUADODB.Parameter
            Get
                ' Unlike BaseBrutaIRRF_Fer and the two deduction fields further down, this IRRF
                ' amount uses 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTribIrrf_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' A single Bit holds only two states, so this flag can choose between exactly two cases. A
        ''' third option would need a wider type, such as the TinyInt used for
        ''' IndicaCalculoIRRF_Fer.
        ''' </summary>
        Public Shared ReadOnly Property AbonoAntesDepois_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AbonoAntesDepois_Fer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeDiasAbono_Fer() As UAUADODB.Parameter
            Get
                ' This day count is sent as adDouble, unlike QtdeDiasNConsiderados_fer, which is
                ' TinyInt. A fractional value such as 10.5 fits here but not there.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasAbono_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property AvosInteiroFracionado_Fer() As UAUADODB.Parameter
            Get
                ' Another two-state Bit flag. The same limit applies as for AbonoAntesDepois_Fer.
                Return UAUADODBUtil.CriaADODBAParameter("@AvosInteiroFracionado_Fer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property FeriasConvencao_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FeriasConvencao_Fer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataIniFerias_Fer() As UAUADODB.Parameter
            Get
                ' DateTime rounding can move an instant across midnight. For example, 23:59:59.999
                ' is stored as 00:00:00.000 on the next day, which matters when this start date is
                ' compared with DataFimFerias_Fer.
                Return UAUADODBUtil.CriaADODBAParameter("@DataIniFerias_Fer", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataFimFerias_Fer() As UAUADODB.Parameter
            Get
                ' If an end date is built as the last instant of a day, use 23:59:59.997 or
                ' earlier. A value of .998 or .999 rounds into the following day.
                Return UAUADODBUtil.CriaADODBAParameter("@DataFimFerias_Fer", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodCargo_Fer() As UAUADODB.Parameter
            Get
                ' Codes go as VarChar text, so leading zeros such as "00042" are kept as sent,
                ' which an Int parameter would not do. The five-character limit still applies.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_Fer", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumFunc_Fer() As UAUADODB.Parameter
            Get
                ' Int, so it has the same range as NumCapRH_Fer and NumProc_Fer.
                Return UAUADODBUtil.CriaADODBAParameter("@NumFunc_Fer", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodDep_Fer() As UAUADODB.Parameter
            Get
                ' Same VarChar 5 declaration as CodCargo_Fer, so a change to one column's width
                ' does not change the other here.
                Return UAUADODBUtil.CriaADODBAParameter("@CodDep_Fer", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property MediasHoraExtraSeparada_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MediasHoraExtraSeparada_Fer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Observacao_Fer() As UAUADODB.Parameter
            Get
                ' VarChar length 255 is the longest note this parameter is declared for. Keep it
                ' equal to the column's width.
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_Fer", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeDiasLicRemunerada_Fer() As UAUADODB.Parameter
            Get
                ' Sent as adDouble with 18 and 6, like QtdeDiasAbono_Fer, so fractional day counts
                ' fit.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasLicRemunerada_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' The lowercase "_fer" suffix here and on the next two fields matches the casing of the
        ''' same names in FeriasColumnNames. Keep it as it is rather than changing it to "_Fer", so
        ''' the parameter and column names stay identical.
        ''' </summary>
        Public Shared ReadOnly Property QtdeDiasNConsiderados_fer() As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255 and has no negatives, so a day count below 0 or above 255
                ' does not fit this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasNConsiderados_fer", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AbonoDasFaltas_fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AbonoDasFaltas_fer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DobroParcial_fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DobroParcial_fer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CalculoUmTerco_Fer() As UAUADODB.Parameter
            Get
                ' CalculoUmTerco_Fer and RemuneracaoUmTerco_Fer are Bit flags, while
                ' NumFerSemUmTerco_Fer between them is a SmallInt count. Don't copy a neighbour's
                ' type when editing this group.
                Return UAUADODBUtil.CriaADODBAParameter("@CalculoUmTerco_Fer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumFerSemUmTerco_Fer() As UAUADODB.Parameter
            Get
                ' SmallInt, so the count is limited to -32768 to 32767.
                Return UAUADODBUtil.CriaADODBAParameter("@NumFerSemUmTerco_Fer", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property RemuneracaoUmTerco_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RemuneracaoUmTerco_Fer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property BaseBrutaIRRF_Fer() As UAUADODB.Parameter
            Get
                ' These three IRRF amounts pass 15 and 6, while the other adDouble amounts pass 18
                ' and 6. When adding a similar field, copy the pair from that field's own
                ' definition rather than from a neighbouring one.
                Return UAUADODBUtil.CriaADODBAParameter("@BaseBrutaIRRF_Fer", UAUADODB.DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property
        Public Shared ReadOnly Property VlrDedIRRFPensao_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlrDedIRRFPensao_Fer", UAUADODB.DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property
        Public Shared ReadOnly Property VlrDedIRRFDependente_Fer() As UAUADODB.Parameter
            Get
                ' Third of the three IRRF values declared with 15 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@VlrDedIRRFDependente_Fer", UAUADODB.DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property
        Public Shared ReadOnly Property IndicaCalculoIRRF_Fer() As UAUADODB.Parameter
            Get
                ' TinyInt, so only values from 0 to 255 fit here.
                Return UAUADODBUtil.CriaADODBAParameter("@IndicaCalculoIRRF_Fer", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataPrevistaPgto_Fer() As UAUADODB.Parameter
            Get
                ' Last parameter in the list. FeriasColumnNames ends with the same name, so a
                ' column appended after this one goes at the end of that class too.
                Return UAUADODBUtil.CriaADODBAParameter("@DataPrevistaPgto_Fer", SqlDbType.DateTime, 0)
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Exposed to COM as a class with one read-only string property per column of the vacation
    ''' table. ComClass builds the COM interface from the public members in the order they are
    ''' declared, so adding, removing or reordering properties changes that interface for
    ''' early-bound COM clients. Add new columns at the end.
    ''' </summary>
    <ComClass()>
    Public Class FeriasColumnNames
        ''' <summary>
        ''' COM clients can only create this class through a public constructor with no parameters,
        ''' so this empty constructor has to stay even though it does nothing.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Each string is the column name exactly as spelled in the table, with no "@" prefix. The
        ''' Parameters properties use the same names with "@" added.
        ''' </summary>
        Public ReadOnly Property Empresa_Fer() As String
            Get
                ' Returns a literal rather than deriving the text from the property name, so
                ' renaming a property leaves its string unchanged and the two can drift apart.
                Return "Empresa_Fer"
            End Get
        End Property
        ''' <summary>
        ''' Obra_Fer and ObraProc_Fer are distinct columns, as are Empresa_Fer and EmpresaProc_Fer.
        ''' Pick the string that matches the target column exactly.
        ''' </summary>
        Public ReadOnly Property Obra_Fer() As String
            Get
                Return "Obra_Fer"
            End Get
        End Property
        Public ReadOnly Property DataInicio_Fer() As String
            Get
                ' DataInicio_Fer and DataTermino_Fer are separate columns from DataIniFerias_Fer
                ' and DataFimFerias_Fer further down. The names are not interchangeable.
                Return "DataInicio_Fer"
            End Get
        End Property
        Public ReadOnly Property DataTermino_Fer() As String
            Get
                Return "DataTermino_Fer"
            End Get
        End Property
        Public ReadOnly Property Valor_Fer() As String
            Get
                Return "Valor_Fer"
            End Get
        End Property
        Public ReadOnly Property ValAbono_Fer() As String
            Get
                Return "ValAbono_Fer"
            End Get
        End Property
        ''' <summary>
        ''' ValAbonoParc_Fer, ValAbono_Fer and ValAbonoDobro_Fer are three separate columns that
        ''' share a prefix. A search by prefix matches all three.
        ''' </summary>
        Public ReadOnly Property ValAbonoParc_Fer() As String
            Get
                Return "ValAbonoParc_Fer"
            End Get
        End Property
        Public ReadOnly Property ValIrrf_Fer() As String
            Get
                ' The letters are spelled "Irrf" here and in ValTribIrrf_Fer and PorcIrrf_Fer, but
                ' "IRRF" in BaseBrutaIRRF_Fer and the columns after it. A case-sensitive
                ' comparison such as String.Equals with its default ordinal rule treats the two
                ' spellings as different.
                Return "ValIrrf_Fer"
            End Get
        End Property
        Public ReadOnly Property ValInss_Fer() As String
            Get
                Return "ValInss_Fer"
            End Get
        End Property
        Public ReadOnly Property ValAdiantamento_Fer() As String
            Get
                Return "ValAdiantamento_Fer"
            End Get
        End Property
        Public ReadOnly Property ValAdiantDecTer_Fer() As String
            Get
                Return "ValAdiantDecTer_Fer"
            End Get
        End Property
        Public ReadOnly Property ValAdicional_Fer() As String
            Get
                Return "ValAdicional_Fer"
            End Get
        End Property
        Public ReadOnly Property ValSalBase_Fer() As String
            Get
                Return "ValSalBase_Fer"
            End Get
        End Property
        Public ReadOnly Property PorcIrrf_Fer() As String
            Get
                Return "PorcIrrf_Fer"
            End Get
        End Property
        Public ReadOnly Property PorcInss_Fer() As String
            Get
                Return "PorcInss_Fer"
            End Get
        End Property
        Public ReadOnly Property QtdeDias_Fer() As String
            Get
                Return "QtdeDias_Fer"
            End Get
        End Property
        Public ReadOnly Property QtdeFaltas_Fer() As String
            Get
                ' QtdeFaltas_Fer is a separate column from AbonoDasFaltas_fer, which also uses the
                ' lowercase suffix.
                Return "QtdeFaltas_Fer"
            End Get
        End Property
        Public ReadOnly Property FeriasDefinit_Fer() As String
            Get
                Return "FeriasDefinit_Fer"
            End Get
        End Property
        Public ReadOnly Property ValTotalDesc_Fer() As String
            Get
                Return "ValTotalDesc_Fer"
            End Get
        End Property
        Public ReadOnly Property ValAssiduidade_Fer() As String
            Get
                Return "ValAssiduidade_Fer"
            End Get
        End Property
        Public ReadOnly Property ValFerDobro_Fer() As String
            Get
                ' ValFerDobro_Fer and ValAbonoDobro_Fer are separate columns from the
                ' DobroParcial_fer flag near the end.
                Return "ValFerDobro_Fer"
            End Get
        End Property
        Public ReadOnly Property ValAbonoDobro_Fer() As String
            Get
                Return "ValAbonoDobro_Fer"
            End Get
        End Property
        Public ReadOnly Property ValMedias_Fer() As String
            Get
                Return "ValMedias_Fer"
            End Get
        End Property
        Public ReadOnly Property QtdeDiasCol_Fer() As String
            Get
                Return "QtdeDiasCol_Fer"
            End Get
        End Property
        Public ReadOnly Property MediaHoraExtra_Fer() As String
            Get
                ' Singular "Media" here, plural "Medias" in MediasHoraExtraSeparada_Fer and
                ' ValMedias_Fer. These are three separate columns, so copy each spelling exactly.
                Return "MediaHoraExtra_Fer"
            End Get
        End Property
        Public ReadOnly Property ValGratificacao_Fer() As String
            Get
                ' From here to the end, each string has a Parameters property whose name is this
                ' string with "@" added, in the same order.
                Return "ValGratificacao_Fer"
            End Get
        End Property
        Public ReadOnly Property ValLicencaRemun_Fer() As String
            Get
                Return "ValLicencaRemun_Fer"
            End Get
        End Property
        Public ReadOnly Property DataPgto_Fer() As String
            Get
                Return "DataPgto_Fer"
            End Get
        End Property
        Public ReadOnly Property UsrCad_Fer() As String
            Get
                Return "UsrCad_Fer"
            End Get
        End Property
        Public ReadOnly Property DataCad_Fer() As String
            Get
                Return "DataCad_Fer"
            End Get
        End Property
        Public ReadOnly Property NumFer_Fer() As String
            Get
                ' NumFer_Fer and NumFerSemUmTerco_Fer share a prefix but are separate columns, and
                ' their parameters are both SmallInt.
                Return "NumFer_Fer"
            End Get
        End Property
        Public ReadOnly Property NumCapRH_Fer() As String
            Get
                Return "NumCapRH_Fer"
            End Get
        End Property
        Public ReadOnly Property DataAnoAq_Fer() As String
            Get
                Return "DataAnoAq_Fer"
            End Get
        End Property
        Public ReadOnly Property Coletiva_Fer() As String
            Get
                Return "Coletiva_Fer"
            End Get
        End Property
        Public ReadOnly Property NumProc_Fer() As String
            Get
                Return "NumProc_Fer"
            End Get
        End Property
        Public ReadOnly Property DescVerbaFixa_Fer() As String
            Get
                Return "DescVerbaFixa_Fer"
            End Get
        End Property
        Public ReadOnly Property CalcDsrHxAdicNot_Fer() As String
            Get
                Return "CalcDsrHxAdicNot_Fer"
            End Get
        End Property
        Public ReadOnly Property CalcSobPerAquisitivo_Fer() As String
            Get
                Return "CalcSobPerAquisitivo_Fer"
            End Get
        End Property
        Public ReadOnly Property EmpresaProc_Fer() As String
            Get
                Return "EmpresaProc_Fer"
            End Get
        End Property
        Public ReadOnly Property ObraProc_Fer() As String
            Get
                Return "ObraProc_Fer"
            End Get
        End Property
        Public ReadOnly Property ValTribFgtsD_Fer() As String
            Get
                Return "ValTribFgtsD_Fer"
            End Get
        End Property
        Public ReadOnly Property ValFgtsD_Fer() As String
            Get
                Return "ValFgtsD_Fer"
            End Get
        End Property
        Public ReadOnly Property LicencaRemunerada_Fer() As String
            Get
                Return "LicencaRemunerada_Fer"
            End Get
        End Property
        Public ReadOnly Property CAP_Fer() As String
            Get
                ' All capitals except the suffix. Like every string here, it must match the
                ' parameter name after "@" character for character.
                Return "CAP_Fer"
            End Get
        End Property
        Public ReadOnly Property ValTribIrrf_Fer() As String
            Get
                Return "ValTribIrrf_Fer"
            End Get
        End Property
        Public ReadOnly Property AbonoAntesDepois_Fer() As String
            Get
                Return "AbonoAntesDepois_Fer"
            End Get
        End Property
        Public ReadOnly Property QtdeDiasAbono_Fer() As String
            Get
                Return "QtdeDiasAbono_Fer"
            End Get
        End Property
        Public ReadOnly Property AvosInteiroFracionado_Fer() As String
            Get
                Return "AvosInteiroFracionado_Fer"
            End Get
        End Property
        Public ReadOnly Property FeriasConvencao_Fer() As String
            Get
                Return "FeriasConvencao_Fer"
            End Get
        End Property
        Public ReadOnly Property DataIniFerias_Fer() As String
            Get
                Return "DataIniFerias_Fer"
            End Get
        End Property
        Public ReadOnly Property DataFimFerias_Fer() As String
            Get
                Return "DataFimFerias_Fer"
            End Get
        End Property
        Public ReadOnly Property CodCargo_Fer() As String
            Get
                Return "CodCargo_Fer"
            End Get
        End Property
        ''' <summary>
        ''' NumFunc_Fer is the column whose parameter is Int. Code that reads it back should use an
        ''' integer type of at least that range.
        ''' </summary>
        Public ReadOnly Property NumFunc_Fer() As String
            Get
                Return "NumFunc_Fer"
            End Get
        End Property
        Public ReadOnly Property CodDep_Fer() As String
            Get
                Return "CodDep_Fer"
            End Get
        End Property
        Public ReadOnly Property MediasHoraExtraSeparada_Fer() As String
            Get
                Return "MediasHoraExtraSeparada_Fer"
            End Get
        End Property
        Public ReadOnly Property Observacao_Fer() As String
            Get
                ' The column is read under this exact name. Values written through its parameter
                ' are limited to the 255 characters declared there.
                Return "Observacao_Fer"
            End Get
        End Property
        Public ReadOnly Property QtdeDiasLicRemunerada_Fer() As String
            Get
                Return "QtdeDiasLicRemunerada_Fer"
            End Get
        End Property
        ''' <summary>
        ''' The lowercase "_fer" suffix on this and the next two names matches the parameter names
        ''' above. Changing the casing in one place only makes the two lists differ.
        ''' </summary>
        Public ReadOnly Property QtdeDiasNConsiderados_fer() As String
            Get
                Return "QtdeDiasNConsiderados_fer"
            End Get
        End Property
        Public ReadOnly Property AbonoDasFaltas_fer() As String
            Get
                Return "AbonoDasFaltas_fer"
            End Get
        End Property
        Public ReadOnly Property DobroParcial_fer() As String
            Get
                Return "DobroParcial_fer"
            End Get
        End Property
        Public ReadOnly Property CalculoUmTerco_Fer() As String
            Get
                ' In this group the suffix returns to "_Fer" after the three lowercase names, so
                ' each string has to be copied exactly as written.
                Return "CalculoUmTerco_Fer"
            End Get
        End Property
        Public ReadOnly Property NumFerSemUmTerco_Fer() As String
            Get
                Return "NumFerSemUmTerco_Fer"
            End Get
        End Property
        Public ReadOnly Property RemuneracaoUmTerco_Fer() As String
            Get
                Return "RemuneracaoUmTerco_Fer"
            End Get
        End Property
        Public ReadOnly Property BaseBrutaIRRF_Fer() As String
            Get
                Return "BaseBrutaIRRF_Fer"
            End Get
        End Property
        Public ReadOnly Property VlrDedIRRFPensao_Fer() As String
            Get
                Return "VlrDedIRRFPensao_Fer"
            End Get
        End Property
        Public ReadOnly Property VlrDedIRRFDependente_Fer() As String
            Get
                ' The names VlrDedIRRFPensao_Fer and VlrDedIRRFDependente_Fer differ only in their
                ' endings, so a mistyped ending would name the other column.
                Return "VlrDedIRRFDependente_Fer"
            End Get
        End Property
        Public ReadOnly Property IndicaCalculoIRRF_Fer() As String
            Get
                Return "IndicaCalculoIRRF_Fer"
            End Get
        End Property
        Public ReadOnly Property DataPrevistaPgto_Fer() As String
            Get
                ' Last property of the COM-visible class. A new column appended after it keeps the
                ' existing members at their current positions in the COM interface.
                Return "DataPrevistaPgto_Fer"
            End Get
        End Property
    End Class
End Class
