' Builds ProvDescInfo objects from the row under the cursor and supplies the ADO parameter and
' column-name definitions the entity's write and null-check code uses. GetInfoData reads the
' current row of DefaultView, so a caller has to position the cursor first, for example through
' Item or FindByPrimaryKey, and the result depends on that shared position. The nested Parameters
' class builds one ADO Parameter per column through CriaADODBAParameter, and CreateParameters
' appends them in a fixed positional order. ProvDescColumnNames returns each column's name as
' text, which matches the literals GetInfoData passes to IsColumnNull.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports UAUADODB

Partial Public MustInherit Class _ProvDesc
    Inherits SqlClientEntity


    ''' <summary>
    ''' Builds a ProvDescInfo from the row at the recordset's current position. A new object is
    ''' always returned, never Nothing, so the return value alone cannot tell "no row" apart from a
    ''' row holding default values.
    ''' </summary>
    Public Function GetInfoData() As ProvDescInfo
        ' Declared before the position test, so the same instance comes back whether or not a row
        ' is current, and the caller sees ProvDescInfo's own defaults for an empty position.
        Dim oEntidadeInfo As New ProvDescInfo
        ' The copy is skipped when EOF or BOF is set, which ADO reports when there is no current
        ' row. In that case every property of the returned object keeps its default.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then

            ' The columns from here down to DataCad_PD are copied with no null check, so they rely
            ' on the row holding a value in each of them. A column that can be NULL in the table
            ' belongs in the guarded block further down.
            oEntidadeInfo.CodProvDesc_PD = CodProvDesc_PD
            ' Descricao_PD is one of the fields ValidaDadosNotNull refuses as Nothing on the way
            ' in, which fits reading it here without a null guard.
            oEntidadeInfo.Descricao_PD = Descricao_PD
            ' Tipo_PD is also required by ValidaDadosNotNull. Its parameter is a one-character
            ' Char, so a row holds a single flag character here.
            oEntidadeInfo.Tipo_PD = Tipo_PD
            ' TipoCalculo_PD is not among the fields ValidaDadosNotNull checks, yet it is read
            ' here unguarded. The unguarded block and the validated set are therefore not the same
            ' list of columns.
            oEntidadeInfo.TipoCalculo_PD = TipoCalculo_PD
            ' QtdeValor_PD is required on write and is read with no guard, like Descricao_PD and
            ' Tipo_PD.
            oEntidadeInfo.QtdeValor_PD = QtdeValor_PD
            ' Porcentual_PD is a fractional value and is sent as adDouble with the pair 8 and 5,
            ' so the value copied here is what that parameter carries back and forth.
            oEntidadeInfo.Porcentual_PD = Porcentual_PD
            oEntidadeInfo.BaseCalculo_PD = BaseCalculo_PD
            ' HoraExtraDSR_PD is validated as not Nothing before AddNew, Insert or Alter proceed.
            oEntidadeInfo.HoraExtraDSR_PD = HoraExtraDSR_PD
            ' PorcDSR_PD shares its type and its 8 and 5 pair with Porcentual_PD.
            oEntidadeInfo.PorcDSR_PD = PorcDSR_PD
            oEntidadeInfo.RAIS_PD = RAIS_PD
            oEntidadeInfo.CategDirf_PD = CategDirf_PD
            oEntidadeInfo.Rescisao_PD = Rescisao_PD
            ' Irrf_PD, Inss_PD and Fgts_PD form the three required one-character flags. All three
            ' appear in ValidaDadosNotNull, so a missing one is named in its comma-separated
            ' message.
            oEntidadeInfo.Irrf_PD = Irrf_PD
            oEntidadeInfo.Inss_PD = Inss_PD
            oEntidadeInfo.Fgts_PD = Fgts_PD
            oEntidadeInfo.DecTerceiro_PD = DecTerceiro_PD
            oEntidadeInfo.Ferias_PD = Ferias_PD
            oEntidadeInfo.PensaoAl_PD = PensaoAl_PD
            oEntidadeInfo.ContSindical_PD = ContSindical_PD
            oEntidadeInfo.BaseAdtoQuinz_PD = BaseAdtoQuinz_PD
            oEntidadeInfo.AtInat_PD = AtInat_PD
            ' VerbaIrrf_PD is TinyInt, not a one-character flag like Irrf_PD, so the two hold
            ' different kinds of values despite the similar names.
            oEntidadeInfo.VerbaIrrf_PD = VerbaIrrf_PD
            oEntidadeInfo.VerbaDec_PD = VerbaDec_PD
            oEntidadeInfo.VerbaInss_PD = VerbaInss_PD
            oEntidadeInfo.Fixo_PD = Fixo_PD
            ' ValorLimite_PD and the next column use the wider 18 and 6 pair in their parameters.
            oEntidadeInfo.ValorLimite_PD = ValorLimite_PD
            oEntidadeInfo.ValorExterno_PD = ValorExterno_PD
            oEntidadeInfo.Instituto_PD = Instituto_PD
            ' UsrCad_PD is required by the validator and its parameter is VarChar 8, so the stored
            ' user code is at most 8 characters.
            oEntidadeInfo.UsrCad_PD = UsrCad_PD
            ' DataCad_PD is the last unguarded column. On write, ValidaDadosNotNull reports it as
            ' missing when it equals the fixed literal it is compared against, but here it is
            ' copied as the row holds it.
            oEntidadeInfo.DataCad_PD = DataCad_PD


            ' Each guarded line reads the column only when it is not NULL. Otherwise the info
            ' property is never assigned and keeps whatever default ProvDescInfo gives it. The text
            ' passed to IsColumnNull has to match the column name exactly, which is the same text
            ' ProvDescColumnNames returns.
            If Not IsColumnNull("CodEntidade_PD") Then oEntidadeInfo.CodEntidade_PD = CodEntidade_PD
            ' Cap_PD shares the VarChar 30 width with CapEstorno_PD.
            If Not IsColumnNull("Cap_PD") Then oEntidadeInfo.Cap_PD = Cap_PD
            ' UsrAlt_PD and DataAlt_PD are both guarded. A row with no change recorded can leave
            ' both at their defaults in the returned object.
            If Not IsColumnNull("UsrAlt_PD") Then oEntidadeInfo.UsrAlt_PD = UsrAlt_PD
            ' AddNew routes these same columns through SetColumnNull when its source reports them
            ' as null, so both directions treat DataAlt_PD as optional.
            If Not IsColumnNull("DataAlt_PD") Then oEntidadeInfo.DataAlt_PD = DataAlt_PD
            ' Retencao_PD sits among the guarded columns but has no guard, so it is read the same
            ' way as the required columns above. The same holds for Salario_PD, VerbaIrrfPlr_PD
            ' and InicioValidade_PD further down.
            oEntidadeInfo.Retencao_PD = Retencao_PD
            ' CodTv_PD is a VarChar of 5 characters.
            If Not IsColumnNull("CodTv_PD") Then oEntidadeInfo.CodTv_PD = CodTv_PD
            ' CodPesFav_PD is an Int, so it holds a 32-bit value, unlike the TinyInt codes around
            ' it.
            If Not IsColumnNull("CodPesFav_PD") Then oEntidadeInfo.CodPesFav_PD = CodPesFav_PD
            ' ChequeNominal_PD is VarChar 150, the second widest text column after Observacao_PD
            ' at 255.
            If Not IsColumnNull("ChequeNominal_PD") Then oEntidadeInfo.ChequeNominal_PD = ChequeNominal_PD
            ' DiasTrab_PD is a Bit column, so a non-null value read here is 0 or 1 in the
            ' database.
            If Not IsColumnNull("DiasTrab_PD") Then oEntidadeInfo.DiasTrab_PD = DiasTrab_PD
            ' CodEventoRes_PD holds up to 10 characters and CodEventoPonto_PD up to 20, per their
            ' parameter sizes.
            If Not IsColumnNull("CodEventoRes_PD") Then oEntidadeInfo.CodEventoRes_PD = CodEventoRes_PD
            If Not IsColumnNull("CodEventoPonto_PD") Then oEntidadeInfo.CodEventoPonto_PD = CodEventoPonto_PD
            If Not IsColumnNull("Anexos_PD") Then oEntidadeInfo.Anexos_PD = Anexos_PD
            oEntidadeInfo.Salario_PD = Salario_PD
            ' Natureza_PD is VarChar 20.
            If Not IsColumnNull("Natureza_PD") Then oEntidadeInfo.Natureza_PD = Natureza_PD
            ' The three NumProc columns are all Int and are all guarded, so each can be NULL
            ' independently.
            If Not IsColumnNull("NumProcINSS_PD") Then oEntidadeInfo.NumProcINSS_PD = NumProcINSS_PD
            If Not IsColumnNull("NumProcIRRF_PD") Then oEntidadeInfo.NumProcIRRF_PD = NumProcIRRF_PD
            If Not IsColumnNull("NumProcFGTS_PD") Then oEntidadeInfo.NumProcFGTS_PD = NumProcFGTS_PD
            oEntidadeInfo.VerbaIrrfPlr_PD = VerbaIrrfPlr_PD
            ' DiasHoras_PD is the single-character column declared as VarChar rather than Char.
            If Not IsColumnNull("DiasHoras_PD") Then oEntidadeInfo.DiasHoras_PD = DiasHoras_PD
            ' The three CodInc columns are read separately. INSS and FGTS are 2 characters wide
            ' and IRRF is 4.
            If Not IsColumnNull("CodIncINSS_PD") Then oEntidadeInfo.CodIncINSS_PD = CodIncINSS_PD
            If Not IsColumnNull("CodIncIRRF_PD") Then oEntidadeInfo.CodIncIRRF_PD = CodIncIRRF_PD
            If Not IsColumnNull("CodIncFGTS_PD") Then oEntidadeInfo.CodIncFGTS_PD = CodIncFGTS_PD
            If Not IsColumnNull("ExtensaoDecisao_PD") Then oEntidadeInfo.ExtensaoDecisao_PD = ExtensaoDecisao_PD
            oEntidadeInfo.InicioValidade_PD = InicioValidade_PD
            ' TerminoValidade_PD is guarded while InicioValidade_PD above is not. On write, the
            ' start date is checked by ValidaDadosNotNull and the end date is not.
            If Not IsColumnNull("TerminoValidade_PD") Then oEntidadeInfo.TerminoValidade_PD = TerminoValidade_PD
            ' The three DiasTrabDesc columns are TinyInt, covering 0 to 255, unlike the Bit column
            ' DiasTrab_PD.
            If Not IsColumnNull("DiasTrabDescFolha_PD") Then oEntidadeInfo.DiasTrabDescFolha_PD = DiasTrabDescFolha_PD
            If Not IsColumnNull("DiasTrabDescAdiant_PD") Then oEntidadeInfo.DiasTrabDescAdiant_PD = DiasTrabDescAdiant_PD
            If Not IsColumnNull("DiasTrabDescRescisao_PD") Then oEntidadeInfo.DiasTrabDescRescisao_PD = DiasTrabDescRescisao_PD
            If Not IsColumnNull("CapEstorno_PD") Then oEntidadeInfo.CapEstorno_PD = CapEstorno_PD
            ' Observacao_PD is the widest text column at 255 characters.
            If Not IsColumnNull("Observacao_PD") Then oEntidadeInfo.Observacao_PD = Observacao_PD
            If Not IsColumnNull("Alocacao_PD") Then oEntidadeInfo.Alocacao_PD = Alocacao_PD
            If Not IsColumnNull("AlocacaoDiasTrabDesc_PD") Then oEntidadeInfo.AlocacaoDiasTrabDesc_PD = AlocacaoDiasTrabDesc_PD
            ' The copies in this function follow the same column order that CreateParameters uses
            ' to append parameters, which helps when a column is added to both lists.
            If Not IsColumnNull("IncImp_PD") Then oEntidadeInfo.IncImp_PD = IncImp_PD

        End If
        ' The function never moves the cursor. Calling it twice in a row, or after Item(n),
        ' returns the same row's values both times.
        Return oEntidadeInfo
    End Function

#Region "Parâmetros SqlClient [apenas pra facilitar codificação]"
    ''' <summary>
    ''' This class is hidden from COM. Its members are Shared and return ADO Parameter objects, and
    ''' COM interop does not expose Shared members, so only .NET callers use it. Every getter calls
    ''' CriaADODBAParameter on each read, and nothing is cached here. Two reads of the same property
    ''' therefore go through the factory twice, so give the value to the object already in hand
    ''' rather than reading the property again.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters


        ''' <summary>
        ''' Each parameter name is "@" followed by the column name. The size argument is 0 for the
        ''' fixed-width types (SmallInt, TinyInt, Int, Bit, DateTime), where the type alone sets the
        ''' width.
        ''' </summary>
        Public Shared ReadOnly Property CodProvDesc_PD() As Parameter
            Get
                ' SmallInt matches the Short type that Delete takes for the key, so a key falls
                ' between -32768 and 32767.
                Return CriaADODBAParameter(
                  "@CodProvDesc_PD", 
                  System.Data.SqlDbType.SmallInt, 
                  0)
            End Get
        End Property

        ''' <summary>
        ''' This is the only VarChar 50 column. Values longer than 50 characters do not fit the
        ''' declared size.
        ''' </summary>
        Public Shared ReadOnly Property Descricao_PD() As Parameter
            Get
                ' For Char and VarChar the size is the column's length in characters, for example
                ' 50 here and 1 for the single-character flags. Keep these numbers in step with
                ' the table definition when a column is widened.
                Return CriaADODBAParameter(
                  "@Descricao_PD", 
                  System.Data.SqlDbType.VarChar, 
                  50)
            End Get
        End Property

        ''' <summary>
        ''' Tipo_PD is a one-character Char, the same shape as QtdeValor_PD, HoraExtraDSR_PD and the
        ''' Irrf, Inss and Fgts flags.
        ''' </summary>
        Public Shared ReadOnly Property Tipo_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@Tipo_PD", 
                  System.Data.SqlDbType.Char, 
                  1)
            End Get
        End Property

        Public Shared ReadOnly Property TipoCalculo_PD() As Parameter
            Get
                ' TinyInt carries 0 to 255, so any code stored in TipoCalculo_PD has to fall in
                ' that range.
                Return CriaADODBAParameter(
                  "@TipoCalculo_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        ''' <summary>
        ''' QtdeValor_PD is Char 1 and is one of the fields the validator requires before a write.
        ''' </summary>
        Public Shared ReadOnly Property QtdeValor_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@QtdeValor_PD", 
                  System.Data.SqlDbType.Char, 
                  1)
            End Get
        End Property

        Public Shared ReadOnly Property Porcentual_PD() As Parameter
            Get
                ' Unlike the SqlDbType entries, the fractional columns pass an ADO DataTypeEnum
                ' value followed by two numbers. The S suffix types the last argument as a Short
                ' literal. PorcDSR_PD uses the same 8 and 5 as this one.
                Return CriaADODBAParameter(
                  "@Porcentual_PD", 
                  DataTypeEnum.adDouble, 
                  8, 5S)
            End Get
        End Property

        ''' <summary>
        ''' BaseCalculo_PD is a TinyInt code like TipoCalculo_PD, sized 0 because the type fixes the
        ''' width.
        ''' </summary>
        Public Shared ReadOnly Property BaseCalculo_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@BaseCalculo_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        ''' <summary>
        ''' HoraExtraDSR_PD is Char 1 and required, unlike PorcDSR_PD, which is fractional and not
        ''' validated.
        ''' </summary>
        Public Shared ReadOnly Property HoraExtraDSR_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@HoraExtraDSR_PD", 
                  System.Data.SqlDbType.Char, 
                  1)
            End Get
        End Property

        Public Shared ReadOnly Property PorcDSR_PD() As Parameter
            Get
                ' The 8 and 5 here must stay equal to Porcentual_PD's pair if both percentages are
                ' meant to keep the same precision.
                Return CriaADODBAParameter(
                  "@PorcDSR_PD", 
                  DataTypeEnum.adDouble, 
                  8, 5S)
            End Get
        End Property

        ''' <summary>
        ''' RAIS_PD, CategDirf_PD and Rescisao_PD are consecutive TinyInt codes, each limited to 0
        ''' to 255.
        ''' </summary>
        Public Shared ReadOnly Property RAIS_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@RAIS_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property CategDirf_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@CategDirf_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property Rescisao_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@Rescisao_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        ''' <summary>
        ''' Irrf_PD is a Char 1 flag, while VerbaIrrf_PD further down is a TinyInt. Both names refer
        ''' to IRRF but take different types.
        ''' </summary>
        Public Shared ReadOnly Property Irrf_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@Irrf_PD", 
                  System.Data.SqlDbType.Char, 
                  1)
            End Get
        End Property

        ''' <summary>
        ''' Inss_PD is likewise Char 1, and VerbaInss_PD is TinyInt.
        ''' </summary>
        Public Shared ReadOnly Property Inss_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@Inss_PD", 
                  System.Data.SqlDbType.Char, 
                  1)
            End Get
        End Property

        ''' <summary>
        ''' Fgts_PD is Char 1 and has no TinyInt counterpart in this class.
        ''' </summary>
        Public Shared ReadOnly Property Fgts_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@Fgts_PD", 
                  System.Data.SqlDbType.Char, 
                  1)
            End Get
        End Property

        ''' <summary>
        ''' DecTerceiro_PD through Fixo_PD are all TinyInt with size 0.
        ''' </summary>
        Public Shared ReadOnly Property DecTerceiro_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@DecTerceiro_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property Ferias_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@Ferias_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property PensaoAl_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@PensaoAl_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property ContSindical_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@ContSindical_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property BaseAdtoQuinz_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@BaseAdtoQuinz_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@AtInat_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        ''' <summary>
        ''' VerbaIrrf_PD and VerbaIrrfPlr_PD are both TinyInt, so a code valid for one fits the
        ''' other.
        ''' </summary>
        Public Shared ReadOnly Property VerbaIrrf_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@VerbaIrrf_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property VerbaDec_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@VerbaDec_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property VerbaInss_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@VerbaInss_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property Fixo_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@Fixo_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorLimite_PD() As Parameter
            Get
                ' ValorLimite_PD and ValorExterno_PD take a wider pair than the percentage
                ' columns, 18 and 6 against 8 and 5. Keep both numbers in step with the table if
                ' either column changes.
                Return CriaADODBAParameter(
                  "@ValorLimite_PD", 
                  DataTypeEnum.adDouble, 
                  18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property ValorExterno_PD() As Parameter
            Get
                ' ValorExterno_PD repeats ValorLimite_PD's 18 and 6 pair, so a change to either
                ' column's precision has to be made in both places.
                Return CriaADODBAParameter(
                  "@ValorExterno_PD", 
                  DataTypeEnum.adDouble, 
                  18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property Instituto_PD() As Parameter
            Get
                ' Instituto_PD is a TinyInt code.
                Return CriaADODBAParameter(
                  "@Instituto_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_PD() As Parameter
            Get
                ' UsrCad_PD and UsrAlt_PD both take 8 characters, so one user code fits either
                ' column.
                Return CriaADODBAParameter(
                  "@UsrCad_PD", 
                  System.Data.SqlDbType.VarChar, 
                  8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_PD() As Parameter
            Get
                ' DataCad_PD is DateTime with size 0. The validator checks it against a fixed
                ' literal rather than Nothing.
                Return CriaADODBAParameter(
                  "@DataCad_PD", 
                  System.Data.SqlDbType.DateTime, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property CodEntidade_PD() As Parameter
            Get
                ' CodEntidade_PD and the other columns that GetInfoData reads under a null guard
                ' get the same kind of parameter as the required ones. Nothing in this class marks
                ' a parameter as nullable, so sending NULL is left to whoever sets the value.
                Return CriaADODBAParameter(
                  "@CodEntidade_PD", 
                  System.Data.SqlDbType.Int, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_PD() As Parameter
            Get
                ' Cap_PD and CapEstorno_PD are both VarChar 30, so a value valid in one fits the
                ' other.
                Return CriaADODBAParameter(
                  "@Cap_PD", 
                  System.Data.SqlDbType.VarChar, 
                  30)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@UsrAlt_PD", 
                  System.Data.SqlDbType.VarChar, 
                  8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_PD() As Parameter
            Get
                ' DataAlt_PD is DateTime like DataCad_PD, but only DataCad_PD is checked by the
                ' validator.
                Return CriaADODBAParameter(
                  "@DataAlt_PD", 
                  System.Data.SqlDbType.DateTime, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property Retencao_PD() As Parameter
            Get
                ' Retencao_PD and DiasTrab_PD are the only Bit parameters, so they accept just 0
                ' and 1.
                Return CriaADODBAParameter(
                  "@Retencao_PD", 
                  System.Data.SqlDbType.Bit, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property CodTv_PD() As Parameter
            Get
                ' CodTv_PD is limited to 5 characters.
                Return CriaADODBAParameter(
                  "@CodTv_PD", 
                  System.Data.SqlDbType.VarChar, 
                  5)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesFav_PD() As Parameter
            Get
                ' CodPesFav_PD is Int, the same type as CodEntidade_PD and the NumProc columns.
                Return CriaADODBAParameter(
                  "@CodPesFav_PD", 
                  System.Data.SqlDbType.Int, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property ChequeNominal_PD() As Parameter
            Get
                ' 150 characters is the declared width for ChequeNominal_PD, and longer text does
                ' not fit it.
                Return CriaADODBAParameter(
                  "@ChequeNominal_PD", 
                  System.Data.SqlDbType.VarChar, 
                  150)
            End Get
        End Property

        Public Shared ReadOnly Property DiasTrab_PD() As Parameter
            Get
                ' DiasTrab_PD is Bit, while DiasTrabDescFolha_PD, DiasTrabDescAdiant_PD and
                ' DiasTrabDescRescisao_PD further down are TinyInt, which covers 0 to 255. A value
                ' meant for one of those cannot be passed through this parameter.
                Return CriaADODBAParameter(
                  "@DiasTrab_PD", 
                  System.Data.SqlDbType.Bit, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property CodEventoRes_PD() As Parameter
            Get
                ' CodEventoRes_PD is 10 characters, half the 20 allowed for CodEventoPonto_PD.
                Return CriaADODBAParameter(
                  "@CodEventoRes_PD", 
                  System.Data.SqlDbType.VarChar, 
                  10)
            End Get
        End Property

        Public Shared ReadOnly Property CodEventoPonto_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@CodEventoPonto_PD", 
                  System.Data.SqlDbType.VarChar, 
                  20)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_PD() As Parameter
            Get
                ' Anexos_PD is a TinyInt.
                Return CriaADODBAParameter(
                  "@Anexos_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property Salario_PD() As Parameter
            Get
                ' Salario_PD is a TinyInt, and GetInfoData and AddNew both copy it without a null
                ' check.
                Return CriaADODBAParameter(
                  "@Salario_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property Natureza_PD() As Parameter
            Get
                ' Natureza_PD is VarChar 20, the same width as CodEventoPonto_PD.
                Return CriaADODBAParameter(
                  "@Natureza_PD", 
                  System.Data.SqlDbType.VarChar, 
                  20)
            End Get
        End Property

        Public Shared ReadOnly Property NumProcINSS_PD() As Parameter
            Get
                ' NumProcINSS_PD, NumProcIRRF_PD and NumProcFGTS_PD share the Int type, so each
                ' carries a 32-bit number.
                Return CriaADODBAParameter(
                  "@NumProcINSS_PD", 
                  System.Data.SqlDbType.Int, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProcIRRF_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@NumProcIRRF_PD", 
                  System.Data.SqlDbType.Int, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProcFGTS_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@NumProcFGTS_PD", 
                  System.Data.SqlDbType.Int, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property VerbaIrrfPlr_PD() As Parameter
            Get
                ' VerbaIrrfPlr_PD is read and written without a null guard in this document, and
                ' its parameter is a plain TinyInt.
                Return CriaADODBAParameter(
                  "@VerbaIrrfPlr_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property DiasHoras_PD() As Parameter
            Get
                ' DiasHoras_PD is VarChar with a size of 1, while the other single-character flags
                ' use Char. Keep the type that matches the column, since the two are declared
                ' differently here.
                Return CriaADODBAParameter(
                  "@DiasHoras_PD", 
                  System.Data.SqlDbType.VarChar, 
                  1)
            End Get
        End Property

        Public Shared ReadOnly Property CodIncINSS_PD() As Parameter
            Get
                ' The CodInc parameters do not share one size: INSS and FGTS take 2 characters and
                ' IRRF takes 4. A change to one of them does not carry over to the others.
                Return CriaADODBAParameter(
                  "@CodIncINSS_PD", 
                  System.Data.SqlDbType.VarChar, 
                  2)
            End Get
        End Property

        Public Shared ReadOnly Property CodIncIRRF_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@CodIncIRRF_PD", 
                  System.Data.SqlDbType.VarChar, 
                  4)
            End Get
        End Property

        Public Shared ReadOnly Property CodIncFGTS_PD() As Parameter
            Get
                ' CodIncFGTS_PD matches CodIncINSS_PD at 2 characters.
                Return CriaADODBAParameter(
                  "@CodIncFGTS_PD", 
                  System.Data.SqlDbType.VarChar, 
                  2)
            End Get
        End Property

        Public Shared ReadOnly Property ExtensaoDecisao_PD() As Parameter
            Get
                ' ExtensaoDecisao_PD is a TinyInt code.
                Return CriaADODBAParameter(
                  "@ExtensaoDecisao_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property InicioValidade_PD() As Parameter
            Get
                ' InicioValidade_PD is DateTime and is required on write through the same literal
                ' test as DataCad_PD.
                Return CriaADODBAParameter(
                  "@InicioValidade_PD", 
                  System.Data.SqlDbType.DateTime, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property TerminoValidade_PD() As Parameter
            Get
                ' TerminoValidade_PD is the optional end of the validity range and may be NULL.
                Return CriaADODBAParameter(
                  "@TerminoValidade_PD", 
                  System.Data.SqlDbType.DateTime, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property DiasTrabDescFolha_PD() As Parameter
            Get
                ' DiasTrabDescFolha_PD, DiasTrabDescAdiant_PD and DiasTrabDescRescisao_PD are
                ' TinyInt, each taking 0 to 255.
                Return CriaADODBAParameter(
                  "@DiasTrabDescFolha_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property DiasTrabDescAdiant_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@DiasTrabDescAdiant_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property DiasTrabDescRescisao_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@DiasTrabDescRescisao_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property CapEstorno_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@CapEstorno_PD", 
                  System.Data.SqlDbType.VarChar, 
                  30)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_PD() As Parameter
            Get
                ' Observacao_PD at 255 characters is the largest size passed in this class.
                Return CriaADODBAParameter(
                  "@Observacao_PD", 
                  System.Data.SqlDbType.VarChar, 
                  255)
            End Get
        End Property

        Public Shared ReadOnly Property Alocacao_PD() As Parameter
            Get
                ' Alocacao_PD and AlocacaoDiasTrabDesc_PD are both TinyInt codes.
                Return CriaADODBAParameter(
                  "@Alocacao_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property AlocacaoDiasTrabDesc_PD() As Parameter
            Get
                Return CriaADODBAParameter(
                  "@AlocacaoDiasTrabDesc_PD", 
                  System.Data.SqlDbType.TinyInt, 
                  0)
            End Get
        End Property

        Public Shared ReadOnly Property IncImp_PD() As Parameter
            Get
                ' IncImp_PD is declared Int, not TinyInt like most of the numeric flags, so it
                ' accepts the full 32-bit range.
                Return CriaADODBAParameter(
                  "@IncImp_PD", 
                  System.Data.SqlDbType.Int, 
                  0)
            End Get
        End Property


    End Class
#End Region


    <Global.Microsoft.VisualBasic.ComClass()> _
    Partial Public Class ProvDescColumnNames


        ''' <summary>
        ''' ProvDescColumnNames is marked ComClass. As a result, COM
        ''' clients see the interface that ComClass builds from these public members. The properties are instance members, so a COM
        ''' client has to create an instance before reading them. Each property returns its own name
        ''' as text, and these are the same literals GetInfoData passes to IsColumnNull. A renamed
        ''' column therefore needs both places changed, and renaming a property also renames the
        ''' member that COM callers bind to by name.
        ''' </summary>
        Public ReadOnly Property CodProvDesc_PD() As String
            Get
                ' This text is also the single key name GetPrimaryKeyFields returns, so a rename
                ' of the key column touches both places.
                Return "CodProvDesc_PD"
            End Get
        End Property
        Public ReadOnly Property Descricao_PD() As String
            Get
                Return "Descricao_PD"
            End Get
        End Property
        Public ReadOnly Property Tipo_PD() As String
            Get
                Return "Tipo_PD"
            End Get
        End Property
        Public ReadOnly Property TipoCalculo_PD() As String
            Get
                Return "TipoCalculo_PD"
            End Get
        End Property
        Public ReadOnly Property QtdeValor_PD() As String
            Get
                Return "QtdeValor_PD"
            End Get
        End Property
        Public ReadOnly Property Porcentual_PD() As String
            Get
                Return "Porcentual_PD"
            End Get
        End Property
        Public ReadOnly Property BaseCalculo_PD() As String
            Get
                Return "BaseCalculo_PD"
            End Get
        End Property
        Public ReadOnly Property HoraExtraDSR_PD() As String
            Get
                Return "HoraExtraDSR_PD"
            End Get
        End Property
        Public ReadOnly Property PorcDSR_PD() As String
            Get
                Return "PorcDSR_PD"
            End Get
        End Property
        Public ReadOnly Property RAIS_PD() As String
            Get
                Return "RAIS_PD"
            End Get
        End Property
        Public ReadOnly Property CategDirf_PD() As String
            Get
                Return "CategDirf_PD"
            End Get
        End Property
        Public ReadOnly Property Rescisao_PD() As String
            Get
                Return "Rescisao_PD"
            End Get
        End Property
        Public ReadOnly Property Irrf_PD() As String
            Get
                Return "Irrf_PD"
            End Get
        End Property
        Public ReadOnly Property Inss_PD() As String
            Get
                Return "Inss_PD"
            End Get
        End Property
        Public ReadOnly Property Fgts_PD() As String
            Get
                Return "Fgts_PD"
            End Get
        End Property
        Public ReadOnly Property DecTerceiro_PD() As String
            Get
                Return "DecTerceiro_PD"
            End Get
        End Property
        Public ReadOnly Property Ferias_PD() As String
            Get
                Return "Ferias_PD"
            End Get
        End Property
        Public ReadOnly Property PensaoAl_PD() As String
            Get
                Return "PensaoAl_PD"
            End Get
        End Property
        Public ReadOnly Property ContSindical_PD() As String
            Get
                Return "ContSindical_PD"
            End Get
        End Property
        Public ReadOnly Property BaseAdtoQuinz_PD() As String
            Get
                Return "BaseAdtoQuinz_PD"
            End Get
        End Property
        Public ReadOnly Property AtInat_PD() As String
            Get
                Return "AtInat_PD"
            End Get
        End Property
        Public ReadOnly Property VerbaIrrf_PD() As String
            Get
                Return "VerbaIrrf_PD"
            End Get
        End Property
        Public ReadOnly Property VerbaDec_PD() As String
            Get
                Return "VerbaDec_PD"
            End Get
        End Property
        Public ReadOnly Property VerbaInss_PD() As String
            Get
                Return "VerbaInss_PD"
            End Get
        End Property
        Public ReadOnly Property Fixo_PD() As String
            Get
                Return "Fixo_PD"
            End Get
        End Property
        Public ReadOnly Property ValorLimite_PD() As String
            Get
                Return "ValorLimite_PD"
            End Get
        End Property
        Public ReadOnly Property ValorExterno_PD() As String
            Get
                Return "ValorExterno_PD"
            End Get
        End Property
        Public ReadOnly Property Instituto_PD() As String
            Get
                Return "Instituto_PD"
            End Get
        End Property
        Public ReadOnly Property UsrCad_PD() As String
            Get
                Return "UsrCad_PD"
            End Get
        End Property
        ''' <summary>
        ''' GetInfoData reads DataCad_PD without a guard, so this name is not among the literals
        ''' passed to IsColumnNull there.
        ''' </summary>
        Public ReadOnly Property DataCad_PD() As String
            Get
                Return "DataCad_PD"
            End Get
        End Property
        ''' <summary>
        ''' CodEntidade_PD is the first column GetInfoData reads under a guard. Its name text has to
        ''' stay equal to the literal used there.
        ''' </summary>
        Public ReadOnly Property CodEntidade_PD() As String
            Get
                Return "CodEntidade_PD"
            End Get
        End Property
        Public ReadOnly Property Cap_PD() As String
            Get
                Return "Cap_PD"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_PD() As String
            Get
                Return "UsrAlt_PD"
            End Get
        End Property
        Public ReadOnly Property DataAlt_PD() As String
            Get
                Return "DataAlt_PD"
            End Get
        End Property
        Public ReadOnly Property Retencao_PD() As String
            Get
                Return "Retencao_PD"
            End Get
        End Property
        Public ReadOnly Property CodTv_PD() As String
            Get
                Return "CodTv_PD"
            End Get
        End Property
        Public ReadOnly Property CodPesFav_PD() As String
            Get
                Return "CodPesFav_PD"
            End Get
        End Property
        Public ReadOnly Property ChequeNominal_PD() As String
            Get
                Return "ChequeNominal_PD"
            End Get
        End Property
        Public ReadOnly Property DiasTrab_PD() As String
            Get
                Return "DiasTrab_PD"
            End Get
        End Property
        Public ReadOnly Property CodEventoRes_PD() As String
            Get
                Return "CodEventoRes_PD"
            End Get
        End Property
        Public ReadOnly Property CodEventoPonto_PD() As String
            Get
                Return "CodEventoPonto_PD"
            End Get
        End Property
        Public ReadOnly Property Anexos_PD() As String
            Get
                Return "Anexos_PD"
            End Get
        End Property
        Public ReadOnly Property Salario_PD() As String
            Get
                Return "Salario_PD"
            End Get
        End Property
        Public ReadOnly Property Natureza_PD() As String
            Get
                Return "Natureza_PD"
            End Get
        End Property
        Public ReadOnly Property NumProcINSS_PD() As String
            Get
                Return "NumProcINSS_PD"
            End Get
        End Property
        Public ReadOnly Property NumProcIRRF_PD() As String
            Get
                Return "NumProcIRRF_PD"
            End Get
        End Property
        Public ReadOnly Property NumProcFGTS_PD() As String
            Get
                Return "NumProcFGTS_PD"
            End Get
        End Property
        Public ReadOnly Property VerbaIrrfPlr_PD() As String
            Get
                Return "VerbaIrrfPlr_PD"
            End Get
        End Property
        Public ReadOnly Property DiasHoras_PD() As String
            Get
                Return "DiasHoras_PD"
            End Get
        End Property
        Public ReadOnly Property CodIncINSS_PD() As String
            Get
                Return "CodIncINSS_PD"
            End Get
        End Property
        Public ReadOnly Property CodIncIRRF_PD() As String
            Get
                Return "CodIncIRRF_PD"
            End Get
        End Property
        Public ReadOnly Property CodIncFGTS_PD() As String
            Get
                Return "CodIncFGTS_PD"
            End Get
        End Property
        Public ReadOnly Property ExtensaoDecisao_PD() As String
            Get
                Return "ExtensaoDecisao_PD"
            End Get
        End Property
        ''' <summary>
        ''' InicioValidade_PD is read unguarded by GetInfoData, so this name is not passed to
        ''' IsColumnNull there.
        ''' </summary>
        Public ReadOnly Property InicioValidade_PD() As String
            Get
                Return "InicioValidade_PD"
            End Get
        End Property
        Public ReadOnly Property TerminoValidade_PD() As String
            Get
                Return "TerminoValidade_PD"
            End Get
        End Property
        Public ReadOnly Property DiasTrabDescFolha_PD() As String
            Get
                Return "DiasTrabDescFolha_PD"
            End Get
        End Property
        Public ReadOnly Property DiasTrabDescAdiant_PD() As String
            Get
                Return "DiasTrabDescAdiant_PD"
            End Get
        End Property
        Public ReadOnly Property DiasTrabDescRescisao_PD() As String
            Get
                Return "DiasTrabDescRescisao_PD"
            End Get
        End Property
        Public ReadOnly Property CapEstorno_PD() As String
            Get
                Return "CapEstorno_PD"
            End Get
        End Property
        Public ReadOnly Property Observacao_PD() As String
            Get
                Return "Observacao_PD"
            End Get
        End Property
        Public ReadOnly Property Alocacao_PD() As String
            Get
                Return "Alocacao_PD"
            End Get
        End Property
        Public ReadOnly Property AlocacaoDiasTrabDesc_PD() As String
            Get
                Return "AlocacaoDiasTrabDesc_PD"
            End Get
        End Property
        ''' <summary>
        ''' IncImp_PD is the last column in every list in this document, including CreateParameters
        ''' and GetInfoData, and a new column added after it keeps that order.
        ''' </summary>
        Public ReadOnly Property IncImp_PD() As String
            Get
                Return "IncImp_PD"
            End Get
        End Property
    End Class

End Class
