' Builds ready-made ADODB command parameters and matching column-name strings for the record type
' handled by _ProvDescEmp, so data-access code can bind values and find columns without spelling
' the names by hand. Parameters exposes Shared read-only properties. Each one calls
' UAUADODBUtil.CriaADODBAParameter with a name prefixed by "@", a type and a size every time it is
' read, and stores no field of its own. ProvDescEmpColumnNames exposes instance properties that
' return column names as literals. Each parameter name here is a column name from the second class
' with "@" in front of it, so renaming a field means changing both classes.
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ProvDescEmp
	Inherits Talledex.UAU.DAL.SqlClientEntity

#If False Then
	<ComVisible(False)> _
#End If
	Partial Public Class Parameters

           ''' <summary>
           ''' A caller that sets a value must keep the object it received and use that object. A
           ''' second read of the same property calls the factory again instead of returning a
           ''' stored field. The third factory argument is a size: it is 0 for every fixed-width
           ''' type in this class (TinyInt, Int, Bit, DateTime) and non-zero only for VarChar.
           ''' Fgts_PDEmp is a VarChar of size 1, so a two-character value is wider than its
           ''' declared size.
           ''' </summary>
           Public Shared ReadOnly Property Fgts_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Fgts_PDEmp", SqlDbType.VarChar, 1)
               End Get
           End Property
           ''' <summary>
           ''' This starts a run of TinyInt parameters that all pass size 0. SQL Server TinyInt
           ''' holds only 0 to 255, so a value such as 256 or -1 does not fit any of them.
           ''' </summary>
           Public Shared ReadOnly Property DecTerceiro_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DecTerceiro_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           Public Shared ReadOnly Property Ferias_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ferias_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           Public Shared ReadOnly Property PensaoAl_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PensaoAl_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           Public Shared ReadOnly Property ContSindical_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContSindical_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           Public Shared ReadOnly Property BaseAdtoQuinz_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BaseAdtoQuinz_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           Public Shared ReadOnly Property AtInat_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           ''' <summary>
           ''' VerbaIrrf_PDEmp, VerbaDec_PDEmp, VerbaInss_PDEmp and the later VerbaIrrfPlr_PDEmp are
           ''' all TinyInt with size 0. They therefore accept the same range, and any one can be
           ''' rebuilt by copying another's call and changing only the name.
           ''' </summary>
           Public Shared ReadOnly Property VerbaIrrf_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VerbaIrrf_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           Public Shared ReadOnly Property VerbaDec_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VerbaDec_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           Public Shared ReadOnly Property VerbaInss_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VerbaInss_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           Public Shared ReadOnly Property Fixo_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Fixo_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           ''' <summary>
           ''' ValorLimite_PDEmp and ValorExterno_PDEmp are the only parameters here built from
           ''' UAUADODB.DataTypeEnum.adDouble instead of a SqlDbType. They use a four-argument call
           ''' that passes 18 and 6 where the others pass one size. Changing either one means
           ''' keeping to that overload's argument pattern. ADODB adDouble is a double-precision
           ''' floating type, so these values are not held as exact decimals.
           ''' </summary>
           Public Shared ReadOnly Property ValorLimite_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorLimite_PDEmp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
               End Get
           End Property
           ''' <summary>
           ''' Built exactly like ValorLimite_PDEmp. If a command writes both values, changing the
           ''' type of only one would make the two bind differently.
           ''' </summary>
           Public Shared ReadOnly Property ValorExterno_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorExterno_PDEmp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
               End Get
           End Property
           Public Shared ReadOnly Property Instituto_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Instituto_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           ''' <summary>
           ''' UsrCad_PDEmp and UsrAlt_PDEmp are both VarChar of size 8, so a nine-character value
           ''' is wider than either. The two user parameters share one shape, and the DataCad and
           ''' DataAlt parameters share another (DateTime, size 0).
           ''' </summary>
           Public Shared ReadOnly Property UsrCad_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_PDEmp", SqlDbType.VarChar, 8)
               End Get
           End Property
           ''' <summary>
           ''' DateTime passes size 0 like the other fixed-width types because its width comes from
           ''' the type itself. Only VarChar entries in this class need a non-zero size.
           ''' </summary>
           Public Shared ReadOnly Property DataCad_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_PDEmp", SqlDbType.DateTime, 0)
               End Get
           End Property
           ''' <summary>
           ''' Int holds 32-bit signed values, from -2,147,483,648 to 2,147,483,647.
           ''' CodEntidade_PDEmp, CodPesFav_PDEmp, the three NumProc parameters and IncImp_PDEmp all
           ''' use this type with size 0.
           ''' </summary>
           Public Shared ReadOnly Property CodEntidade_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEntidade_PDEmp", SqlDbType.Int, 0)
               End Get
           End Property
           ''' <summary>
           ''' Cap_PDEmp and CapEstorno_PDEmp are both VarChar of size 30. Because the sizes match,
           ''' a value that fits one also fits the other.
           ''' </summary>
           Public Shared ReadOnly Property Cap_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cap_PDEmp", SqlDbType.VarChar, 30)
               End Get
           End Property
           Public Shared ReadOnly Property UsrAlt_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_PDEmp", SqlDbType.VarChar, 8)
               End Get
           End Property
           Public Shared ReadOnly Property DataAlt_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_PDEmp", SqlDbType.DateTime, 0)
               End Get
           End Property
           ''' <summary>
           ''' Retencao_PDEmp and DiasTrab_PDEmp are the only Bit parameters. They carry 0 or 1, not
           ''' the 0-to-255 range of the TinyInt parameters around them. Moving a flag between Bit
           ''' and TinyInt changes which values the parameter accepts.
           ''' </summary>
           Public Shared ReadOnly Property Retencao_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Retencao_PDEmp", SqlDbType.Bit, 0)
               End Get
           End Property
           ''' <summary>
           ''' CodTv_PDEmp takes at most 5 characters, so a value such as "ABCDEF" (6 characters) is
           ''' wider than its declared size.
           ''' </summary>
           Public Shared ReadOnly Property CodTv_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodTv_PDEmp", SqlDbType.VarChar, 5)
               End Get
           End Property
           Public Shared ReadOnly Property CodPesFav_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPesFav_PDEmp", SqlDbType.Int, 0)
               End Get
           End Property
           Public Shared ReadOnly Property ChequeNominal_PDEmp() As UAUADODB.Parameter
               Get
                   ' ChequeNominal_PDEmp (150) and Observacao_PDEmp (255) are the two widest
                   ' VarChar parameters. Every other VarChar here is 30 or less.
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ChequeNominal_PDEmp", SqlDbType.VarChar, 150)
               End Get
           End Property
           Public Shared ReadOnly Property DiasTrab_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasTrab_PDEmp", SqlDbType.Bit, 0)
               End Get
           End Property
           ''' <summary>
           ''' The two event-code parameters have different widths, 10 here and 20 for
           ''' CodEventoPonto_PDEmp. A 15-character code fits CodEventoPonto_PDEmp but is too wide
           ''' for this one.
           ''' </summary>
           Public Shared ReadOnly Property CodEventoRes_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEventoRes_PDEmp", SqlDbType.VarChar, 10)
               End Get
           End Property
           Public Shared ReadOnly Property CodEventoPonto_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEventoPonto_PDEmp", SqlDbType.VarChar, 20)
               End Get
           End Property
           Public Shared ReadOnly Property Salario_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Salario_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           Public Shared ReadOnly Property Anexos_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           ''' <summary>
           ''' The three NumProc parameters share the Int type and size 0, so they accept the same
           ''' range and can be bound from the same kind of value.
           ''' </summary>
           Public Shared ReadOnly Property NumProcINSS_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProcINSS_PDEmp", SqlDbType.Int, 0)
               End Get
           End Property
           Public Shared ReadOnly Property NumProcIRRF_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProcIRRF_PDEmp", SqlDbType.Int, 0)
               End Get
           End Property
           Public Shared ReadOnly Property NumProcFGTS_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProcFGTS_PDEmp", SqlDbType.Int, 0)
               End Get
           End Property
           Public Shared ReadOnly Property VerbaIrrfPlr_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VerbaIrrfPlr_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           ''' <summary>
           ''' DiasHoras_PDEmp is the second single-character VarChar parameter, after Fgts_PDEmp.
           ''' Like that one, any value longer than one character is wider than its declared size.
           ''' </summary>
           Public Shared ReadOnly Property DiasHoras_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasHoras_PDEmp", SqlDbType.VarChar, 1)
               End Get
           End Property
           ''' <summary>
           ''' The three CodInc parameters do not share a width. INSS and FGTS take 2 characters and
           ''' IRRF takes 4, so a 4-character value fits only CodIncIRRF_PDEmp.
           ''' </summary>
           Public Shared ReadOnly Property CodIncINSS_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIncINSS_PDEmp", SqlDbType.VarChar, 2)
               End Get
           End Property
           Public Shared ReadOnly Property CodIncIRRF_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIncIRRF_PDEmp", SqlDbType.VarChar, 4)
               End Get
           End Property
           Public Shared ReadOnly Property CodIncFGTS_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIncFGTS_PDEmp", SqlDbType.VarChar, 2)
               End Get
           End Property
           Public Shared ReadOnly Property ExtensaoDecisao_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ExtensaoDecisao_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           ''' <summary>
           ''' InicioValidade_PDEmp and TerminoValidade_PDEmp are both DateTime with size 0. Nothing
           ''' in this class checks that the start comes before the end.
           ''' </summary>
           Public Shared ReadOnly Property InicioValidade_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@InicioValidade_PDEmp", SqlDbType.DateTime, 0)
               End Get
           End Property
           Public Shared ReadOnly Property TerminoValidade_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TerminoValidade_PDEmp", SqlDbType.DateTime, 0)
               End Get
           End Property
           ''' <summary>
           ''' DiasTrabDescFolha_PDEmp, DiasTrabDescAdiant_PDEmp and DiasTrabDescRescisao_PDEmp form
           ''' a TinyInt trio. Each holds 0 to 255 and is built independently of the others.
           ''' </summary>
           Public Shared ReadOnly Property DiasTrabDescFolha_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasTrabDescFolha_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           Public Shared ReadOnly Property DiasTrabDescAdiant_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasTrabDescAdiant_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           Public Shared ReadOnly Property DiasTrabDescRescisao_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasTrabDescRescisao_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           Public Shared ReadOnly Property CapEstorno_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapEstorno_PDEmp", SqlDbType.VarChar, 30)
               End Get
           End Property
           ''' <summary>
           ''' At 255, Observacao_PDEmp has the largest size passed anywhere in this class.
           ''' </summary>
           Public Shared ReadOnly Property Observacao_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Observacao_PDEmp", SqlDbType.VarChar, 255)
               End Get
           End Property
           Public Shared ReadOnly Property Natureza_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Natureza_PDEmp", SqlDbType.VarChar, 20)
               End Get
           End Property
           ''' <summary>
           ''' Alocacao_PDEmp and AlocacaoDiasTrabDesc_PDEmp are TinyInt with size 0, the same shape
           ''' as the DiasTrabDesc trio above.
           ''' </summary>
           Public Shared ReadOnly Property Alocacao_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Alocacao_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           Public Shared ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AlocacaoDiasTrabDesc_PDEmp", SqlDbType.TinyInt, 0)
               End Get
           End Property
           ''' <summary>
           ''' IncImp_PDEmp is the last parameter and an Int. Its column counterpart is also the
           ''' last property of ProvDescEmpColumnNames.
           ''' </summary>
           Public Shared ReadOnly Property IncImp_PDEmp() As UAUADODB.Parameter
               Get
                   Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IncImp_PDEmp", SqlDbType.Int, 0)
               End Get
           End Property

       End Class

       ''' <summary>
       ''' ComClass makes the compiler expose this class and its public instance members to COM.
       ''' These names are instance properties, unlike the Shared ones in Parameters, so a caller
       ''' needs a ProvDescEmpColumnNames object before reading any name.
       ''' </summary>
       <Microsoft.VisualBasic.ComClass()> _
       Public Class ProvDescEmpColumnNames

           ''' <summary>
           ''' Every property returns a literal identical to its own name. A mistyped literal still
           ''' compiles, so the only guard is keeping each string equal to the column it stands for.
           ''' </summary>
           Public ReadOnly Property CodProvDesc_PDEmp() As String
               Get
                   Return "CodProvDesc_PDEmp"
               End Get
           End Property
           Public ReadOnly Property CodEmp_PDEmp() As String
               Get
                   Return "CodEmp_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Descricao_PDEmp() As String
               Get
                   Return "Descricao_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Tipo_PDEmp() As String
               Get
                   Return "Tipo_PDEmp"
               End Get
           End Property
           Public ReadOnly Property TipoCalculo_PDEmp() As String
               Get
                   Return "TipoCalculo_PDEmp"
               End Get
           End Property
           Public ReadOnly Property QtdeValor_PDEmp() As String
               Get
                   Return "QtdeValor_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Porcentual_PDEmp() As String
               Get
                   Return "Porcentual_PDEmp"
               End Get
           End Property
           Public ReadOnly Property BaseCalculo_PDEmp() As String
               Get
                   Return "BaseCalculo_PDEmp"
               End Get
           End Property
           Public ReadOnly Property HoraExtraDSR_PDEmp() As String
               Get
                   Return "HoraExtraDSR_PDEmp"
               End Get
           End Property
           Public ReadOnly Property PorcDSR_PDEmp() As String
               Get
                   Return "PorcDSR_PDEmp"
               End Get
           End Property
           Public ReadOnly Property RAIS_PDEmp() As String
               Get
                   Return "RAIS_PDEmp"
               End Get
           End Property
           Public ReadOnly Property CategDirf_PDEmp() As String
               Get
                   Return "CategDirf_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Rescisao_PDEmp() As String
               Get
                   Return "Rescisao_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Irrf_PDEmp() As String
               Get
                   Return "Irrf_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Inss_PDEmp() As String
               Get
                   Return "Inss_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Fgts_PDEmp() As String
               Get
                   Return "Fgts_PDEmp"
               End Get
           End Property
           Public ReadOnly Property DecTerceiro_PDEmp() As String
               Get
                   Return "DecTerceiro_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Ferias_PDEmp() As String
               Get
                   Return "Ferias_PDEmp"
               End Get
           End Property
           Public ReadOnly Property PensaoAl_PDEmp() As String
               Get
                   Return "PensaoAl_PDEmp"
               End Get
           End Property
           Public ReadOnly Property ContSindical_PDEmp() As String
               Get
                   Return "ContSindical_PDEmp"
               End Get
           End Property
           Public ReadOnly Property BaseAdtoQuinz_PDEmp() As String
               Get
                   Return "BaseAdtoQuinz_PDEmp"
               End Get
           End Property
           Public ReadOnly Property AtInat_PDEmp() As String
               Get
                   Return "AtInat_PDEmp"
               End Get
           End Property
           Public ReadOnly Property VerbaIrrf_PDEmp() As String
               Get
                   Return "VerbaIrrf_PDEmp"
               End Get
           End Property
           Public ReadOnly Property VerbaDec_PDEmp() As String
               Get
                   Return "VerbaDec_PDEmp"
               End Get
           End Property
           Public ReadOnly Property VerbaInss_PDEmp() As String
               Get
                   Return "VerbaInss_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Fixo_PDEmp() As String
               Get
                   Return "Fixo_PDEmp"
               End Get
           End Property
           Public ReadOnly Property ValorLimite_PDEmp() As String
               Get
                   Return "ValorLimite_PDEmp"
               End Get
           End Property
           Public ReadOnly Property ValorExterno_PDEmp() As String
               Get
                   Return "ValorExterno_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Instituto_PDEmp() As String
               Get
                   Return "Instituto_PDEmp"
               End Get
           End Property
           Public ReadOnly Property UsrCad_PDEmp() As String
               Get
                   Return "UsrCad_PDEmp"
               End Get
           End Property
           Public ReadOnly Property DataCad_PDEmp() As String
               Get
                   Return "DataCad_PDEmp"
               End Get
           End Property
           Public ReadOnly Property CodEntidade_PDEmp() As String
               Get
                   Return "CodEntidade_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Cap_PDEmp() As String
               Get
                   Return "Cap_PDEmp"
               End Get
           End Property
           Public ReadOnly Property UsrAlt_PDEmp() As String
               Get
                   Return "UsrAlt_PDEmp"
               End Get
           End Property
           Public ReadOnly Property DataAlt_PDEmp() As String
               Get
                   Return "DataAlt_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Retencao_PDEmp() As String
               Get
                   Return "Retencao_PDEmp"
               End Get
           End Property
           Public ReadOnly Property CodTv_PDEmp() As String
               Get
                   Return "CodTv_PDEmp"
               End Get
           End Property
           Public ReadOnly Property CodPesFav_PDEmp() As String
               Get
                   Return "CodPesFav_PDEmp"
               End Get
           End Property
           Public ReadOnly Property ChequeNominal_PDEmp() As String
               Get
                   Return "ChequeNominal_PDEmp"
               End Get
           End Property
           Public ReadOnly Property DiasTrab_PDEmp() As String
               Get
                   Return "DiasTrab_PDEmp"
               End Get
           End Property
           Public ReadOnly Property CodEventoRes_PDEmp() As String
               Get
                   Return "CodEventoRes_PDEmp"
               End Get
           End Property
           Public ReadOnly Property CodEventoPonto_PDEmp() As String
               Get
                   Return "CodEventoPonto_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Salario_PDEmp() As String
               Get
                   Return "Salario_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Anexos_PDEmp() As String
               Get
                   Return "Anexos_PDEmp"
               End Get
           End Property
           Public ReadOnly Property NumProcINSS_PDEmp() As String
               Get
                   Return "NumProcINSS_PDEmp"
               End Get
           End Property
           Public ReadOnly Property NumProcIRRF_PDEmp() As String
               Get
                   Return "NumProcIRRF_PDEmp"
               End Get
           End Property
           Public ReadOnly Property NumProcFGTS_PDEmp() As String
               Get
                   Return "NumProcFGTS_PDEmp"
               End Get
           End Property
           Public ReadOnly Property VerbaIrrfPlr_PDEmp() As String
               Get
                   Return "VerbaIrrfPlr_PDEmp"
               End Get
           End Property
           Public ReadOnly Property DiasHoras_PDEmp() As String
               Get
                   Return "DiasHoras_PDEmp"
               End Get
           End Property
           Public ReadOnly Property CodIncINSS_PDEmp() As String
               Get
                   Return "CodIncINSS_PDEmp"
               End Get
           End Property
           Public ReadOnly Property CodIncIRRF_PDEmp() As String
               Get
                   Return "CodIncIRRF_PDEmp"
               End Get
           End Property
           Public ReadOnly Property CodIncFGTS_PDEmp() As String
               Get
                   Return "CodIncFGTS_PDEmp"
               End Get
           End Property
           Public ReadOnly Property ExtensaoDecisao_PDEmp() As String
               Get
                   Return "ExtensaoDecisao_PDEmp"
               End Get
           End Property
           Public ReadOnly Property InicioValidade_PDEmp() As String
               Get
                   Return "InicioValidade_PDEmp"
               End Get
           End Property
           Public ReadOnly Property TerminoValidade_PDEmp() As String
               Get
                   Return "TerminoValidade_PDEmp"
               End Get
           End Property
           Public ReadOnly Property DiasTrabDescFolha_PDEmp() As String
               Get
                   Return "DiasTrabDescFolha_PDEmp"
               End Get
           End Property
           Public ReadOnly Property DiasTrabDescAdiant_PDEmp() As String
               Get
                   Return "DiasTrabDescAdiant_PDEmp"
               End Get
           End Property
           Public ReadOnly Property DiasTrabDescRescisao_PDEmp() As String
               Get
                   Return "DiasTrabDescRescisao_PDEmp"
               End Get
           End Property
           Public ReadOnly Property CapEstorno_PDEmp() As String
               Get
                   Return "CapEstorno_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Observacao_PDEmp() As String
               Get
                   Return "Observacao_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Natureza_PDEmp() As String
               Get
                   Return "Natureza_PDEmp"
               End Get
           End Property
           Public ReadOnly Property Alocacao_PDEmp() As String
               Get
                   Return "Alocacao_PDEmp"
               End Get
           End Property
           Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As String
               Get
                   Return "AlocacaoDiasTrabDesc_PDEmp"
               End Get
           End Property
           Public ReadOnly Property IncImp_PDEmp() As String
               Get
                   Return "IncImp_PDEmp"
               End Get
           End Property

       End Class
   End Class
