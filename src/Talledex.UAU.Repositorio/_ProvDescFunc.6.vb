' Supplies two kinds of metadata for the _PDFunc columns: ADO parameter objects for commands, and
' the literal column names. Each Parameters property is Shared. On every read it calls
' UAUADODBUtil.CriaADODBAParameter with three things: an "@"-prefixed name equal to the string
' returned by the same-named ProvDescFuncColumnNames property, a type, and a size. No parameter is
' stored in this class. Code that sets a value should therefore keep the object it read rather
' than reading the property again. The outer type is MustInherit, so only a derived entity can be
' instantiated, while both nested classes are reachable without one.
Partial Public MustInherit Class _ProvDescFunc
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Parameters"

    Partial Public Class Parameters
        ''' <summary>
        ''' Every property in this class follows one shape: parameter name "@" plus the property
        ''' name, a type, and a size. Renaming a column therefore touches three literals in step:
        ''' this property, its "@" string, and the ProvDescFuncColumnNames literal.
        ''' </summary>
        Public Shared ReadOnly Property Irrf_PDFunc() As UAUADODB.Parameter
            Get
                ' VarChar entries pass the column's character length as the third argument. Irrf,
                ' Inss and Fgts each pass 1, so storing a longer code means raising this number
                ' together with the column.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Irrf_PDFunc", SqlDbType.VarChar, 1)
            End Get
        End Property
        ''' <summary>
        ''' Same one-character VarChar shape as Irrf_PDFunc. If one of the three single-character
        ''' flags is widened, check whether its siblings must follow.
        ''' </summary>
        Public Shared ReadOnly Property Inss_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Inss_PDFunc", SqlDbType.VarChar, 1)
            End Get
        End Property
        ''' <summary>
        ''' Third of the single-character VarChar trio, declared identically to the two above it.
        ''' </summary>
        Public Shared ReadOnly Property Fgts_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Fgts_PDFunc", SqlDbType.VarChar, 1)
            End Get
        End Property
        ''' <summary>
        ''' Fixed-width types (TinyInt, Int, SmallInt, Bit, DateTime) pass 0 as the size throughout
        ''' this class. Only VarChar entries and the two adDouble entries pass a nonzero number.
        ''' </summary>
        Public Shared ReadOnly Property DecTerceiro_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DecTerceiro_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Ferias_PDFunc opens a run of TinyInt parameters that continues through Fixo_PDFunc, all
        ''' built with the same (name, TinyInt, 0) arguments.
        ''' </summary>
        Public Shared ReadOnly Property Ferias_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ferias_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PensaoAl_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PensaoAl_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ContSindical_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContSindical_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' BaseAdtoQuinz_PDFunc is TinyInt like its neighbours. A value bound to it must fit the 0
        ''' to 255 range of a SQL TinyInt.
        ''' </summary>
        Public Shared ReadOnly Property BaseAdtoQuinz_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BaseAdtoQuinz_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AtInat_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' VerbaIrrf, VerbaDec and VerbaInss share the TinyInt shape. VerbaIrrfPlr_PDFunc further
        ''' down is declared the same way.
        ''' </summary>
        Public Shared ReadOnly Property VerbaIrrf_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VerbaIrrf_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property VerbaDec_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VerbaDec_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property VerbaInss_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VerbaInss_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Fixo_PDFunc closes the TinyInt run that began with Ferias_PDFunc. The next two entries
        ''' switch to a different overload.
        ''' </summary>
        Public Shared ReadOnly Property Fixo_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Fixo_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' ValorLimite and ValorExterno are the only entries typed with
        ''' UAUADODB.DataTypeEnum.adDouble instead of a SqlDbType. They are also the only ones
        ''' calling the four-argument form of CriaADODBAParameter.
        ''' </summary>
        Public Shared ReadOnly Property ValorLimite_PDFunc() As UAUADODB.Parameter
            Get
                ' The 18 and 6 pass straight through to the factory, which alone decides their
                ' effect. Both value entries use the same pair, so changing one without the other
                ' makes the two columns diverge.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorLimite_PDFunc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorExterno_PDFunc() As UAUADODB.Parameter
            Get
                ' Declared exactly like ValorLimite_PDFunc, with adDouble and the same trailing 18
                ' and 6.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorExterno_PDFunc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Instituto_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Instituto_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' UsrCad and UsrAlt both allow 8 characters, and DataCad and DataAlt are both DateTime.
        ''' The two pairs mirror each other, so a change to one user or date column keeps them
        ''' aligned only if made to both.
        ''' </summary>
        Public Shared ReadOnly Property UsrCad_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_PDFunc", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_PDFunc() As UAUADODB.Parameter
            Get
                ' DateTime with size 0, like every other date parameter here.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_PDFunc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodEntidade_PDFunc() As UAUADODB.Parameter
            Get
                ' CodEntidade_PDFunc is Int with size 0. It shares that shape with CodPesFav, the
                ' NumProc trio and IncImp.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEntidade_PDFunc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Cap_PDFunc() As UAUADODB.Parameter
            Get
                ' Cap_PDFunc and CapEstorno_PDFunc, declared far apart, both use VarChar 30.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cap_PDFunc", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_PDFunc() As UAUADODB.Parameter
            Get
                ' Same VarChar 8 width as UsrCad_PDFunc.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_PDFunc", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_PDFunc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Retencao_PDFunc() As UAUADODB.Parameter
            Get
                ' Retencao_PDFunc is one of only two Bit parameters, with DiasTrab_PDFunc. A SQL
                ' Bit holds only 0 or 1, so a value bound here cannot carry a wider code the way
                ' the TinyInt flags can.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Retencao_PDFunc", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodTv_PDFunc() As UAUADODB.Parameter
            Get
                ' CodTv_PDFunc is a five-character VarChar, distinct from the Int codes around it.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodTv_PDFunc", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property CodPesFav_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPesFav_PDFunc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ChequeNominal_PDFunc() As UAUADODB.Parameter
            Get
                ' ChequeNominal_PDFunc allows 150 characters, second only to Observacao_PDFunc at
                ' 255.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ChequeNominal_PDFunc", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property DiasTrab_PDFunc() As UAUADODB.Parameter
            Get
                ' DiasTrab_PDFunc is Bit, while the similarly named DiasTrabDescFolha,
                ' DiasTrabDescAdiant and DiasTrabDescRescisao further down are TinyInt. Code that
                ' sets these should not assume one type for all four.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasTrab_PDFunc", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodEventoRes_PDFunc() As UAUADODB.Parameter
            Get
                ' CodEventoRes_PDFunc allows 10 characters, half the width of
                ' CodEventoPonto_PDFunc below.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEventoRes_PDFunc", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Salario_PDFunc() As UAUADODB.Parameter
            Get
                ' Salario_PDFunc is TinyInt with size 0, the same shape as Anexos_PDFunc above it.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Salario_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumProcINSS_PDFunc() As UAUADODB.Parameter
            Get
                ' NumProcINSS, NumProcIRRF and NumProcFGTS are a trio of Int parameters with
                ' identical arguments except the name.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProcINSS_PDFunc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumProcIRRF_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProcIRRF_PDFunc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumProcFGTS_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProcFGTS_PDFunc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property VerbaIrrfPlr_PDFunc() As UAUADODB.Parameter
            Get
                ' Same TinyInt shape as VerbaIrrf_PDFunc.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VerbaIrrfPlr_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DiasHoras_PDFunc() As UAUADODB.Parameter
            Get
                ' DiasHoras_PDFunc is a single-character VarChar, like the Irrf, Inss and Fgts
                ' flags at the top.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasHoras_PDFunc", SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property CodIncINSS_PDFunc() As UAUADODB.Parameter
            Get
                ' The three CodInc lengths differ: INSS and FGTS pass 2, IRRF passes 4. Copying
                ' one declaration to make another must keep the IRRF width.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIncINSS_PDFunc", SqlDbType.VarChar, 2)
            End Get
        End Property
        Public Shared ReadOnly Property CodIncIRRF_PDFunc() As UAUADODB.Parameter
            Get
                ' Four characters, unlike the two-character CodIncINSS_PDFunc and
                ' CodIncFGTS_PDFunc.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIncIRRF_PDFunc", SqlDbType.VarChar, 4)
            End Get
        End Property
        Public Shared ReadOnly Property CodIncFGTS_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIncFGTS_PDFunc", SqlDbType.VarChar, 2)
            End Get
        End Property
        Public Shared ReadOnly Property ExtensaoDecisao_PDFunc() As UAUADODB.Parameter
            Get
                ' ExtensaoDecisao_PDFunc follows the common TinyInt form with size 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ExtensaoDecisao_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property InicioValidade_PDFunc() As UAUADODB.Parameter
            Get
                ' InicioValidade and TerminoValidade are both DateTime. Nothing here relates one
                ' to the other, so any rule that the start precedes the end must be applied where
                ' values are assigned.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@InicioValidade_PDFunc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TerminoValidade_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TerminoValidade_PDFunc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DiasTrabDescFolha_PDFunc() As UAUADODB.Parameter
            Get
                ' DiasTrabDescFolha, DiasTrabDescAdiant and DiasTrabDescRescisao are a TinyInt
                ' trio. Their type differs from the Bit used by DiasTrab_PDFunc.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasTrabDescFolha_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DiasTrabDescAdiant_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasTrabDescAdiant_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DiasTrabDescRescisao_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasTrabDescRescisao_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CapEstorno_PDFunc() As UAUADODB.Parameter
            Get
                ' Same VarChar 30 width as Cap_PDFunc.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapEstorno_PDFunc", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Observacao_PDFunc() As UAUADODB.Parameter
            Get
                ' Observacao_PDFunc, at 255 characters, is the widest VarChar in this class.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Observacao_PDFunc", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property CodEmp_PDFunc() As UAUADODB.Parameter
            Get
                ' CodEmp_PDFunc is the only SmallInt parameter. A SQL SmallInt tops out at 32767,
                ' so a larger code cannot be passed through it.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEmp_PDFunc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodEventoPonto_PDFunc() As UAUADODB.Parameter
            Get
                ' CodEventoPonto and Natureza both allow 20 characters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEventoPonto_PDFunc", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property Natureza_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Natureza_PDFunc", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property Alocacao_PDFunc() As UAUADODB.Parameter
            Get
                ' Alocacao and AlocacaoDiasTrabDesc form a TinyInt pair built with identical
                ' arguments.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Alocacao_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AlocacaoDiasTrabDesc_PDFunc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IncImp_PDFunc() As UAUADODB.Parameter
            Get
                ' IncImp_PDFunc is Int, unlike the VarChar CodInc codes. It is the last parameter,
                ' matching the last name in ProvDescFuncColumnNames.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IncImp_PDFunc", SqlDbType.Int, 0)
            End Get
        End Property
    End Class

#End Region

#Region "ColumnNames"

    <Microsoft.VisualBasic.ComClass()> _
    Partial Public Class ProvDescFuncColumnNames

        ''' <summary>
        ''' The ComClass attribute exposes this class to COM clients, which can create it only
        ''' through a public parameterless constructor. Removing this empty Sub New would stop COM
        ''' creation.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Each property here is an instance member returning a literal equal to its own name. COM
        ''' interfaces expose no shared members, so keeping these as instance properties is what
        ''' lets COM clients read them. The list starts at CodProvDesc_PDFunc.
        ''' </summary>
        Public ReadOnly Property CodProvDesc_PDFunc() As String
            Get
                ' Each value is a plain string with no link to the real column. A typo in a
                ' literal surfaces only when the name is used, not at build time.
                Return "CodProvDesc_PDFunc"
            End Get
        End Property
        Public ReadOnly Property NumCapRH_PDFunc() As String
            Get
                Return "NumCapRH_PDFunc"
            End Get
        End Property
        Public ReadOnly Property Descricao_PDFunc() As String
            Get
                Return "Descricao_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' Tipo_PDFunc and TipoCalculo_PDFunc are separate names, so code choosing between them
        ''' must pick the exact literal.
        ''' </summary>
        Public ReadOnly Property Tipo_PDFunc() As String
            Get
                Return "Tipo_PDFunc"
            End Get
        End Property
        Public ReadOnly Property TipoCalculo_PDFunc() As String
            Get
                Return "TipoCalculo_PDFunc"
            End Get
        End Property
        Public ReadOnly Property QtdeValor_PDFunc() As String
            Get
                Return "QtdeValor_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' The literal keeps the spelling Porcentual_PDFunc as it stands. Any lookup must use that
        ''' exact text.
        ''' </summary>
        Public ReadOnly Property Porcentual_PDFunc() As String
            Get
                Return "Porcentual_PDFunc"
            End Get
        End Property
        Public ReadOnly Property BaseCalculo_PDFunc() As String
            Get
                Return "BaseCalculo_PDFunc"
            End Get
        End Property
        Public ReadOnly Property HoraExtraDSR_PDFunc() As String
            Get
                Return "HoraExtraDSR_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' PorcDSR_PDFunc sits next to HoraExtraDSR_PDFunc but is a separate column name.
        ''' </summary>
        Public ReadOnly Property PorcDSR_PDFunc() As String
            Get
                Return "PorcDSR_PDFunc"
            End Get
        End Property
        Public ReadOnly Property RAIS_PDFunc() As String
            Get
                Return "RAIS_PDFunc"
            End Get
        End Property
        Public ReadOnly Property CategDirf_PDFunc() As String
            Get
                Return "CategDirf_PDFunc"
            End Get
        End Property
        Public ReadOnly Property Rescisao_PDFunc() As String
            Get
                Return "Rescisao_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' From Irrf_PDFunc onward, each name has a same-named Parameters property whose parameter
        ''' name is "@" plus this string, and both lists run in the same order.
        ''' </summary>
        Public ReadOnly Property Irrf_PDFunc() As String
            Get
                Return "Irrf_PDFunc"
            End Get
        End Property
        Public ReadOnly Property Inss_PDFunc() As String
            Get
                Return "Inss_PDFunc"
            End Get
        End Property
        Public ReadOnly Property Fgts_PDFunc() As String
            Get
                Return "Fgts_PDFunc"
            End Get
        End Property
        Public ReadOnly Property DecTerceiro_PDFunc() As String
            Get
                Return "DecTerceiro_PDFunc"
            End Get
        End Property
        Public ReadOnly Property Ferias_PDFunc() As String
            Get
                Return "Ferias_PDFunc"
            End Get
        End Property
        Public ReadOnly Property PensaoAl_PDFunc() As String
            Get
                Return "PensaoAl_PDFunc"
            End Get
        End Property
        Public ReadOnly Property ContSindical_PDFunc() As String
            Get
                Return "ContSindical_PDFunc"
            End Get
        End Property
        Public ReadOnly Property BaseAdtoQuinz_PDFunc() As String
            Get
                Return "BaseAdtoQuinz_PDFunc"
            End Get
        End Property
        Public ReadOnly Property AtInat_PDFunc() As String
            Get
                Return "AtInat_PDFunc"
            End Get
        End Property
        Public ReadOnly Property VerbaIrrf_PDFunc() As String
            Get
                Return "VerbaIrrf_PDFunc"
            End Get
        End Property
        Public ReadOnly Property VerbaDec_PDFunc() As String
            Get
                Return "VerbaDec_PDFunc"
            End Get
        End Property
        Public ReadOnly Property VerbaInss_PDFunc() As String
            Get
                Return "VerbaInss_PDFunc"
            End Get
        End Property
        Public ReadOnly Property Fixo_PDFunc() As String
            Get
                Return "Fixo_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' The column behind the adDouble parameter. ValorExterno_PDFunc below is its twin.
        ''' </summary>
        Public ReadOnly Property ValorLimite_PDFunc() As String
            Get
                Return "ValorLimite_PDFunc"
            End Get
        End Property
        Public ReadOnly Property ValorExterno_PDFunc() As String
            Get
                Return "ValorExterno_PDFunc"
            End Get
        End Property
        Public ReadOnly Property Instituto_PDFunc() As String
            Get
                Return "Instituto_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' UsrCad/DataCad and UsrAlt/DataAlt appear in the same order as their parameters.
        ''' </summary>
        Public ReadOnly Property UsrCad_PDFunc() As String
            Get
                Return "UsrCad_PDFunc"
            End Get
        End Property
        Public ReadOnly Property DataCad_PDFunc() As String
            Get
                Return "DataCad_PDFunc"
            End Get
        End Property
        Public ReadOnly Property CodEntidade_PDFunc() As String
            Get
                Return "CodEntidade_PDFunc"
            End Get
        End Property
        Public ReadOnly Property Cap_PDFunc() As String
            Get
                Return "Cap_PDFunc"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_PDFunc() As String
            Get
                Return "UsrAlt_PDFunc"
            End Get
        End Property
        Public ReadOnly Property DataAlt_PDFunc() As String
            Get
                Return "DataAlt_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' The column behind one of the two Bit parameters.
        ''' </summary>
        Public ReadOnly Property Retencao_PDFunc() As String
            Get
                Return "Retencao_PDFunc"
            End Get
        End Property
        Public ReadOnly Property CodTv_PDFunc() As String
            Get
                Return "CodTv_PDFunc"
            End Get
        End Property
        Public ReadOnly Property CodPesFav_PDFunc() As String
            Get
                Return "CodPesFav_PDFunc"
            End Get
        End Property
        Public ReadOnly Property ChequeNominal_PDFunc() As String
            Get
                Return "ChequeNominal_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' DiasTrab_PDFunc is distinct from the three DiasTrabDesc names further down, whose
        ''' parameters use a different type.
        ''' </summary>
        Public ReadOnly Property DiasTrab_PDFunc() As String
            Get
                Return "DiasTrab_PDFunc"
            End Get
        End Property
        Public ReadOnly Property CodEventoRes_PDFunc() As String
            Get
                Return "CodEventoRes_PDFunc"
            End Get
        End Property
        Public ReadOnly Property Anexos_PDFunc() As String
            Get
                Return "Anexos_PDFunc"
            End Get
        End Property
        Public ReadOnly Property Salario_PDFunc() As String
            Get
                Return "Salario_PDFunc"
            End Get
        End Property
        Public ReadOnly Property NumProcINSS_PDFunc() As String
            Get
                Return "NumProcINSS_PDFunc"
            End Get
        End Property
        Public ReadOnly Property NumProcIRRF_PDFunc() As String
            Get
                Return "NumProcIRRF_PDFunc"
            End Get
        End Property
        Public ReadOnly Property NumProcFGTS_PDFunc() As String
            Get
                Return "NumProcFGTS_PDFunc"
            End Get
        End Property
        Public ReadOnly Property VerbaIrrfPlr_PDFunc() As String
            Get
                Return "VerbaIrrfPlr_PDFunc"
            End Get
        End Property
        Public ReadOnly Property DiasHoras_PDFunc() As String
            Get
                Return "DiasHoras_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' Names for the three CodInc parameters, whose VarChar widths are 2, 4 and 2.
        ''' </summary>
        Public ReadOnly Property CodIncINSS_PDFunc() As String
            Get
                Return "CodIncINSS_PDFunc"
            End Get
        End Property
        Public ReadOnly Property CodIncIRRF_PDFunc() As String
            Get
                Return "CodIncIRRF_PDFunc"
            End Get
        End Property
        Public ReadOnly Property CodIncFGTS_PDFunc() As String
            Get
                Return "CodIncFGTS_PDFunc"
            End Get
        End Property
        Public ReadOnly Property ExtensaoDecisao_PDFunc() As String
            Get
                Return "ExtensaoDecisao_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' Validity start and end names, paired like their DateTime parameters.
        ''' </summary>
        Public ReadOnly Property InicioValidade_PDFunc() As String
            Get
                Return "InicioValidade_PDFunc"
            End Get
        End Property
        Public ReadOnly Property TerminoValidade_PDFunc() As String
            Get
                Return "TerminoValidade_PDFunc"
            End Get
        End Property
        Public ReadOnly Property DiasTrabDescFolha_PDFunc() As String
            Get
                Return "DiasTrabDescFolha_PDFunc"
            End Get
        End Property
        Public ReadOnly Property DiasTrabDescAdiant_PDFunc() As String
            Get
                Return "DiasTrabDescAdiant_PDFunc"
            End Get
        End Property
        Public ReadOnly Property DiasTrabDescRescisao_PDFunc() As String
            Get
                Return "DiasTrabDescRescisao_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' CapEstorno_PDFunc is a separate name from Cap_PDFunc even though both parameters use
        ''' VarChar 30.
        ''' </summary>
        Public ReadOnly Property CapEstorno_PDFunc() As String
            Get
                Return "CapEstorno_PDFunc"
            End Get
        End Property
        Public ReadOnly Property Observacao_PDFunc() As String
            Get
                Return "Observacao_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' The column behind the only SmallInt parameter.
        ''' </summary>
        Public ReadOnly Property CodEmp_PDFunc() As String
            Get
                Return "CodEmp_PDFunc"
            End Get
        End Property
        Public ReadOnly Property CodEventoPonto_PDFunc() As String
            Get
                Return "CodEventoPonto_PDFunc"
            End Get
        End Property
        Public ReadOnly Property Natureza_PDFunc() As String
            Get
                Return "Natureza_PDFunc"
            End Get
        End Property
        Public ReadOnly Property Alocacao_PDFunc() As String
            Get
                Return "Alocacao_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' AlocacaoDiasTrabDesc_PDFunc pairs with Alocacao_PDFunc, as in the Parameters list.
        ''' </summary>
        Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As String
            Get
                Return "AlocacaoDiasTrabDesc_PDFunc"
            End Get
        End Property
        ''' <summary>
        ''' IncImp_PDFunc ends both lists. A column added to one list needs its counterpart in the
        ''' other to keep names and "@" parameters matching.
        ''' </summary>
        Public ReadOnly Property IncImp_PDFunc() As String
            Get
                Return "IncImp_PDFunc"
            End Get
        End Property
    End Class

#End Region

End Class
