' Gives the partial _EmpRH entity two ways to handle its columns. The nested Parameters class
' builds one ADO parameter per column through UAUADODBUtil.CriaADODBAParameter, each with its own
' name, type and size, for callers to use. GetInfoData works in the other direction: it reads the
' entity's current row through the column properties and copies the values into a new EmpRHInfo,
' testing most columns with IsColumnNull first. GetInfoData does not use the Parameters class. The
' two parts rely only on the same column names, and GetInfoData depends on the entity being
' positioned on a row when it is called.
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _EmpRH
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Parameters"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Each property here calls the factory again on every read. Code that sets a value
        ''' should keep the returned object in a local rather than read the property a second
        ''' time. The parameter name is always the column name prefixed with "@".
        ''' </summary>
        Public Shared ReadOnly Property Empresa_erh As UAUADODB.Parameter
            Get
                ' Fixed-width types such as SmallInt, Int, TinyInt, Bit and DateTime pass 0 as
                ' the size. Only the VarChar parameters carry a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_erh", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' This is the first of several VarChar code columns. Like most columns below, GetInfoData
        ''' copies it only after IsColumnNull reports a value, so a null NatEst_erh leaves the
        ''' matching EmpRHInfo field at its default.
        ''' </summary>
        Public Shared ReadOnly Property NatEst_erh As UAUADODB.Parameter
            Get
                ' The 10 is the VarChar length used for most code fields here. Other lengths
                ' in this block are 2, 6, 8, 9, 15, 20 and 50.
                Return UAUADODBUtil.CriaADODBAParameter("@NatEst_erh", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' AtvEco_erh and CodAtvEco_erh are separate columns with different limits. This one takes
        ''' 10 characters and CodAtvEco_erh takes 8, so a 9-character code fits here but not there.
        ''' </summary>
        Public Shared ReadOnly Property AtvEco_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtvEco_erh", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' The properties follow the same column order as the copies in GetInfoData, from
        ''' Empresa_erh through TipoAmbienteES_erh, so a column can be checked against both lists by
        ''' position.
        ''' </summary>
        Public Shared ReadOnly Property CnaeFisc_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CnaeFisc_erh", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' CodGPS_erh, CodFPAS_erh, CodTerc_erh and CodFGTS_erh form a run of four VarChar 10
        ''' parameters, and each one is copied under its own IsColumnNull test.
        ''' </summary>
        Public Shared ReadOnly Property CodGPS_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodGPS_erh", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CodFPAS_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodFPAS_erh", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' CodTerc_erh and CodTercsSusp_erh, near the end of the block, are distinct VarChar 10
        ''' columns with their own names, so a value bound to one never reaches the other.
        ''' </summary>
        Public Shared ReadOnly Property CodTerc_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTerc_erh", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' CodFGTS_erh is a text code, while PorcFGTS_erh two properties down is an adDouble rate.
        ''' The shared part of the names does not mean a shared type.
        ''' </summary>
        Public Shared ReadOnly Property CodFGTS_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodFGTS_erh", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' This is the first DateTime column. SQL Server's datetime type accepts dates only from
        ''' the year 1753 onward, so an earlier .NET Date, such as its default in year 1, is outside
        ''' this parameter's range.
        ''' </summary>
        Public Shared ReadOnly Property DtEncAtv_erh As UAUADODB.Parameter
            Get
                ' DateTime parameters pass 0 as the size. The same applies to
                ' DataMesFolha_erh, DataUltMes_erh, DataAprovMesFolha_erh and
                ' DtProducaoeSocial_erh.
                Return UAUADODBUtil.CriaADODBAParameter("@DtEncAtv_erh", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' This starts a run of fifteen adDouble rates, PorcFGTS_erh through PorcSESCOOP_erh, and
        ''' every one of them passes the same 18 and 5.
        ''' </summary>
        Public Shared ReadOnly Property PorcFGTS_erh As UAUADODB.Parameter
            Get
                ' Rate parameters use the ADO adDouble type rather than a SqlDbType, with two
                ' numeric arguments after it. Most rates pass 18 and 5.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcFGTS_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        ''' <summary>
        ''' This takes the same two numeric arguments as PorcFGTS_erh. Within the run, the rate
        ''' parameters differ only in their name string.
        ''' </summary>
        Public Shared ReadOnly Property PorcEmp_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcEmp_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcSEBRAE_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcSEBRAE_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcFAEREA_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcFAEREA_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcDPC_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcDPC_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        ''' <summary>
        ''' Every rate in this run is guarded by IsColumnNull in GetInfoData, so PorcINCRA_erh
        ''' reaches the EmpRHInfo only when the column holds a number.
        ''' </summary>
        Public Shared ReadOnly Property PorcINCRA_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcINCRA_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcSESI_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcSESI_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcSESC_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcSESC_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcSEST_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcSEST_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcSENAR_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcSENAR_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcSENAI_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcSENAI_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcSENAC_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcSENAC_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcSENAT_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcSENAT_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcEDUC_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcEDUC_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        ''' <summary>
        ''' This is the last parameter of the 18 and 5 run. The TinyInt PartcPAT_erh follows it both
        ''' here and in GetInfoData.
        ''' </summary>
        Public Shared ReadOnly Property PorcSESCOOP_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcSESCOOP_erh", UAUADODB.DataTypeEnum.adDouble, 18, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PartcPAT_erh As UAUADODB.Parameter
            Get
                ' TinyInt with size 0. PartcPAT_erh is also one of the columns that
                ' GetInfoData copies without a null test.
                Return UAUADODBUtil.CriaADODBAParameter("@PartcPAT_erh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroBancoFGTS_erh As UAUADODB.Parameter
            Get
                ' NumeroBancoFGTS_erh and BancoFGTS_erh are both SmallInt, and GetInfoData
                ' copies them independently.
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroBancoFGTS_erh", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContaBancoFGTS_erh As UAUADODB.Parameter
            Get
                ' The FGTS account is held as VarChar of length 20, not as a number, so any
                ' leading characters are kept as written.
                Return UAUADODBUtil.CriaADODBAParameter("@ContaBancoFGTS_erh", SqlDbType.VarChar, 20)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt ranges from -32768 to 32767, so a bank number of 40000 would fit neither this
        ''' parameter nor NumeroBancoFGTS_erh.
        ''' </summary>
        Public Shared ReadOnly Property BancoFGTS_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BancoFGTS_erh", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' The agency is VarChar 10, not a number, while the bank fields beside it are SmallInt. A
        ''' value such as 0012 therefore keeps its leading zeros here.
        ''' </summary>
        Public Shared ReadOnly Property AgenciaFGTS_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AgenciaFGTS_erh", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property PorcOutros_erh As UAUADODB.Parameter
            Get
                ' PorcOutros_erh passes 8 and 5, not the 18 and 5 used by the rates above. The
                ' same applies to PorcTerc_erh, PorcSAT_erh, PorcINSSEmp_erh and
                ' PorcMultaFGTS_erh.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcOutros_erh", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt holds 0 to 255, so a value of 256 or any negative number falls outside this
        ''' parameter's type.
        ''' </summary>
        Public Shared ReadOnly Property PisPasep_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PisPasep_erh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorteEmp_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorteEmp_erh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesResp_erh As UAUADODB.Parameter
            Get
                ' CodPesResp_erh, CodPesDir_erh and CodPesRespFolha_erh are Int parameters,
                ' wider than the SmallInt used for Empresa_erh.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesResp_erh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesDir_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesDir_erh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcTerc_erh As UAUADODB.Parameter
            Get
                ' PorcTerc_erh, like every rate parameter, uses UAUADODB.DataTypeEnum.adDouble
                ' where the non-rate columns use SqlDbType. The factory is therefore called in two
                ' argument forms: the SqlDbType form takes one size, and the adDouble form takes
                ' two numbers.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcTerc_erh", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcSAT_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcSAT_erh", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmpRE_erh As UAUADODB.Parameter
            Get
                ' CodEmpRE_erh is limited to 6 characters and CodEmpSeqRE_erh, below, to 9.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmpRE_erh", SqlDbType.VarChar, 6)
            End Get
        End Property

        ''' <summary>
        ''' Like CodEmpRE_erh, this column is copied in GetInfoData only when it is not null, and
        ''' each of the two is tested on its own.
        ''' </summary>
        Public Shared ReadOnly Property CodEmpSeqRE_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmpSeqRE_erh", SqlDbType.VarChar, 9)
            End Get
        End Property

        ''' <summary>
        ''' MesComercial_erh is TinyInt with a range of 0 to 255. It is one of six columns that
        ''' GetInfoData copies without IsColumnNull, together with Empresa_erh, PartcPAT_erh,
        ''' PisPasep_erh, PorteEmp_erh and Tipo_erh.
        ''' </summary>
        Public Shared ReadOnly Property MesComercial_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesComercial_erh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcINSSEmp_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcINSSEmp_erh", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        ''' <summary>
        ''' MatINSS_erh is the only VarChar of length 15 in this block.
        ''' </summary>
        Public Shared ReadOnly Property MatINSS_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MatINSS_erh", SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcMultaFGTS_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcMultaFGTS_erh", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        ''' <summary>
        ''' CodNatJur_erh and CodAtvEco_erh, next, are both VarChar 8, which is shorter than the 10
        ''' used by most code columns.
        ''' </summary>
        Public Shared ReadOnly Property CodNatJur_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodNatJur_erh", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CodAtvEco_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodAtvEco_erh", SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' GetInfoData guards this column, but it copies Empresa_erh with no test, so a null
        ''' EmpresaMatriz_erh leaves its field at the default while Empresa_erh is always read.
        ''' </summary>
        Public Shared ReadOnly Property EmpresaMatriz_erh As UAUADODB.Parameter
            Get
                ' EmpresaMatriz_erh uses the same SmallInt type as Empresa_erh, so both hold
                ' values of the same range.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaMatriz_erh", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Tipo_erh and TipoContabil_erh share the TinyInt type, so both accept 0 to 255.
        ''' </summary>
        Public Shared ReadOnly Property Tipo_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_erh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoContabil_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoContabil_erh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' NomeAgFGTS_erh has the largest VarChar length in this block, 50.
        ''' </summary>
        Public Shared ReadOnly Property NomeAgFGTS_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NomeAgFGTS_erh", SqlDbType.VarChar, 50)
            End Get
        End Property

        ''' <summary>
        ''' NumEndFGTS_erh is text of up to 20 characters, while NumBrrFGTS_erh and NumLogrFGTS_erh
        ''' after it are Int. Only this one of the three can hold characters other than digits.
        ''' </summary>
        Public Shared ReadOnly Property NumEndFGTS_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEndFGTS_erh", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property NumBrrFGTS_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumBrrFGTS_erh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumLogrFGTS_erh As UAUADODB.Parameter
            Get
                ' NumLogrFGTS_erh is a 32-bit signed Int, so values up to 2147483647 fit. The same
                ' holds for NumBrrFGTS_erh above.
                Return UAUADODBUtil.CriaADODBAParameter("@NumLogrFGTS_erh", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' NatDeclarante_erh is an Int. Every Int column in this block, from CodPesResp_erh to
        ''' IndContribuicao_erh, is copied in GetInfoData only when the column is not null.
        ''' </summary>
        Public Shared ReadOnly Property NatDeclarante_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NatDeclarante_erh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesRespFolha_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesRespFolha_erh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CentralizarFGTS_erh As UAUADODB.Parameter
            Get
                ' Bit parameter with size 0. EnviarESocial_erh, below, uses the same form.
                Return UAUADODBUtil.CriaADODBAParameter("@CentralizarFGTS_erh", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' DataMesFolha_erh and DataUltMes_erh are consecutive DateTime columns, each guarded on
        ''' its own, so one can be set in the EmpRHInfo while the other stays at its default.
        ''' </summary>
        Public Shared ReadOnly Property DataMesFolha_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataMesFolha_erh", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataUltMes_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataUltMes_erh", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAprovMesFolha_erh As UAUADODB.Parameter
            Get
                ' UsrAprovMesFolha_erh is limited to 8 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAprovMesFolha_erh", SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' This is DateTime with size 0, the same form as the other date columns, and it follows
        ''' UsrAprovMesFolha_erh in both lists.
        ''' </summary>
        Public Shared ReadOnly Property DataAprovMesFolha_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAprovMesFolha_erh", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcFAP_erh As UAUADODB.Parameter
            Get
                ' PorcFAP_erh is the only rate here that passes 18 and 6 instead of 18 and 5.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcFAP_erh", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' NumProcFAP_erh and NumProcRAT_erh are 32-bit Int columns, unlike the adDouble rate
        ''' PorcFAP_erh just above them.
        ''' </summary>
        Public Shared ReadOnly Property NumProcFAP_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProcFAP_erh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProcRAT_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProcRAT_erh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodTercsSusp_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTercsSusp_erh", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property IndContribuicao_erh As UAUADODB.Parameter
            Get
                ' IndContribuicao_erh is an Int like NatDeclarante_erh, not a TinyInt, so values
                ' above 255 fit.
                Return UAUADODBUtil.CriaADODBAParameter("@IndContribuicao_erh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoLotacaoTrib_erh As UAUADODB.Parameter
            Get
                ' TipoLotacaoTrib_erh holds at most 2 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoLotacaoTrib_erh", SqlDbType.VarChar, 2)
            End Get
        End Property

        ''' <summary>
        ''' DtProducaoeSocial_erh is the last DateTime here and has the same 1753 lower bound as
        ''' DtEncAtv_erh.
        ''' </summary>
        Public Shared ReadOnly Property DtProducaoeSocial_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtProducaoeSocial_erh", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' EnviarESocial_erh is a Bit, so it carries only 0 or 1 to the server. A NULL in this
        ''' column is a third state, and GetInfoData skips it.
        ''' </summary>
        Public Shared ReadOnly Property EnviarESocial_erh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EnviarESocial_erh", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoAmbienteES_erh As UAUADODB.Parameter
            Get
                ' TinyInt with size 0. It is copied in GetInfoData only when the column is not
                ' null.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAmbienteES_erh", SqlDbType.TinyInt, 0)
            End Get
        End Property


    End Class

#End Region

    ''' <summary>
    ''' Builds an EmpRHInfo from the current record. Nullable columns are copied only when they
    ''' hold a value, so a null column leaves the matching field at its default.
    ''' </summary>
    Public Function GetInfoData() As EmpRHInfo
        ' Created before the record check so that the method never returns Nothing, even when
        ' there is no record to copy.
        Dim o As New EmpRHInfo
        ' The copy is skipped when BOF or EOF is true, which ADO reports when there is no
        ' current row. The caller then gets an EmpRHInfo with every field at its default.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Copied with no IsColumnNull test, unlike the nullable columns that follow.
            o.Empresa_erh = Empresa_erh
            ' The string passed to IsColumnNull must match the column name exactly. Renaming a
            ' column means changing that string as well as the property read inside the If.
            If Not IsColumnNull("NatEst_erh") Then
                ' Example: if NatEst_erh is null in the current row, IsColumnNull returns True,
                ' this assignment is skipped and o.NatEst_erh keeps its default. If the column
                ' holds text, that text is copied.
                o.NatEst_erh = NatEst_erh
            End If
            If Not IsColumnNull("AtvEco_erh") Then
                o.AtvEco_erh = AtvEco_erh
            End If
            If Not IsColumnNull("CnaeFisc_erh") Then
                o.CnaeFisc_erh = CnaeFisc_erh
            End If
            If Not IsColumnNull("CodGPS_erh") Then
                o.CodGPS_erh = CodGPS_erh
            End If
            If Not IsColumnNull("CodFPAS_erh") Then
                o.CodFPAS_erh = CodFPAS_erh
            End If
            If Not IsColumnNull("CodTerc_erh") Then
                o.CodTerc_erh = CodTerc_erh
            End If
            If Not IsColumnNull("CodFGTS_erh") Then
                o.CodFGTS_erh = CodFGTS_erh
            End If
            If Not IsColumnNull("DtEncAtv_erh") Then
                ' Dates are copied only when present, so a null DtEncAtv_erh and a call with no
                ' current row give the same result for this field.
                o.DtEncAtv_erh = DtEncAtv_erh
            End If
            If Not IsColumnNull("PorcFGTS_erh") Then
                ' Each of the fifteen rate columns from PorcFGTS_erh to PorcSESCOOP_erh has its
                ' own test, so one null rate does not stop the others from being copied.
                o.PorcFGTS_erh = PorcFGTS_erh
            End If
            If Not IsColumnNull("PorcEmp_erh") Then
                o.PorcEmp_erh = PorcEmp_erh
            End If
            If Not IsColumnNull("PorcSEBRAE_erh") Then
                o.PorcSEBRAE_erh = PorcSEBRAE_erh
            End If
            If Not IsColumnNull("PorcFAEREA_erh") Then
                o.PorcFAEREA_erh = PorcFAEREA_erh
            End If
            If Not IsColumnNull("PorcDPC_erh") Then
                o.PorcDPC_erh = PorcDPC_erh
            End If
            If Not IsColumnNull("PorcINCRA_erh") Then
                o.PorcINCRA_erh = PorcINCRA_erh
            End If
            If Not IsColumnNull("PorcSESI_erh") Then
                o.PorcSESI_erh = PorcSESI_erh
            End If
            If Not IsColumnNull("PorcSESC_erh") Then
                o.PorcSESC_erh = PorcSESC_erh
            End If
            If Not IsColumnNull("PorcSEST_erh") Then
                o.PorcSEST_erh = PorcSEST_erh
            End If
            If Not IsColumnNull("PorcSENAR_erh") Then
                o.PorcSENAR_erh = PorcSENAR_erh
            End If
            If Not IsColumnNull("PorcSENAI_erh") Then
                o.PorcSENAI_erh = PorcSENAI_erh
            End If
            If Not IsColumnNull("PorcSENAC_erh") Then
                o.PorcSENAC_erh = PorcSENAC_erh
            End If
            If Not IsColumnNull("PorcSENAT_erh") Then
                o.PorcSENAT_erh = PorcSENAT_erh
            End If
            If Not IsColumnNull("PorcEDUC_erh") Then
                o.PorcEDUC_erh = PorcEDUC_erh
            End If
            If Not IsColumnNull("PorcSESCOOP_erh") Then
                o.PorcSESCOOP_erh = PorcSESCOOP_erh
            End If
            ' Read without a null test, like Empresa_erh, PisPasep_erh, PorteEmp_erh,
            ' MesComercial_erh and Tipo_erh.
            o.PartcPAT_erh = PartcPAT_erh
            If Not IsColumnNull("NumeroBancoFGTS_erh") Then
                o.NumeroBancoFGTS_erh = NumeroBancoFGTS_erh
            End If
            If Not IsColumnNull("ContaBancoFGTS_erh") Then
                ' The account text is assigned as read, and this method does no trimming or
                ' conversion on it.
                o.ContaBancoFGTS_erh = ContaBancoFGTS_erh
            End If
            If Not IsColumnNull("BancoFGTS_erh") Then
                o.BancoFGTS_erh = BancoFGTS_erh
            End If
            If Not IsColumnNull("AgenciaFGTS_erh") Then
                o.AgenciaFGTS_erh = AgenciaFGTS_erh
            End If
            If Not IsColumnNull("PorcOutros_erh") Then
                o.PorcOutros_erh = PorcOutros_erh
            End If
            ' PisPasep_erh and PorteEmp_erh are read without a null test. The TinyInt
            ' parameters for them are declared above.
            o.PisPasep_erh = PisPasep_erh
            ' PorteEmp_erh follows PisPasep_erh with no test, so the field receives the property's
            ' value whenever the method has a current row.
            o.PorteEmp_erh = PorteEmp_erh
            If Not IsColumnNull("CodPesResp_erh") Then
                o.CodPesResp_erh = CodPesResp_erh
            End If
            If Not IsColumnNull("CodPesDir_erh") Then
                o.CodPesDir_erh = CodPesDir_erh
            End If
            If Not IsColumnNull("PorcTerc_erh") Then
                o.PorcTerc_erh = PorcTerc_erh
            End If
            If Not IsColumnNull("PorcSAT_erh") Then
                o.PorcSAT_erh = PorcSAT_erh
            End If
            If Not IsColumnNull("CodEmpRE_erh") Then
                ' CodEmpRE_erh and CodEmpSeqRE_erh are tested separately, so the EmpRHInfo can
                ' hold one of them without the other.
                o.CodEmpRE_erh = CodEmpRE_erh
            End If
            If Not IsColumnNull("CodEmpSeqRE_erh") Then
                o.CodEmpSeqRE_erh = CodEmpSeqRE_erh
            End If
            ' Read without a null test, while the rate columns on either side of it are
            ' guarded.
            o.MesComercial_erh = MesComercial_erh
            If Not IsColumnNull("PorcINSSEmp_erh") Then
                o.PorcINSSEmp_erh = PorcINSSEmp_erh
            End If
            If Not IsColumnNull("MatINSS_erh") Then
                o.MatINSS_erh = MatINSS_erh
            End If
            If Not IsColumnNull("PorcMultaFGTS_erh") Then
                o.PorcMultaFGTS_erh = PorcMultaFGTS_erh
            End If
            If Not IsColumnNull("CodNatJur_erh") Then
                o.CodNatJur_erh = CodNatJur_erh
            End If
            If Not IsColumnNull("CodAtvEco_erh") Then
                o.CodAtvEco_erh = CodAtvEco_erh
            End If
            If Not IsColumnNull("EmpresaMatriz_erh") Then
                ' A null EmpresaMatriz_erh leaves this field at its default, while Empresa_erh was
                ' copied unconditionally at the start of the block.
                o.EmpresaMatriz_erh = EmpresaMatriz_erh
            End If
            ' Read without a null test, but TipoContabil_erh, just below, is guarded.
            o.Tipo_erh = Tipo_erh
            If Not IsColumnNull("TipoContabil_erh") Then
                o.TipoContabil_erh = TipoContabil_erh
            End If
            If Not IsColumnNull("NomeAgFGTS_erh") Then
                o.NomeAgFGTS_erh = NomeAgFGTS_erh
            End If
            If Not IsColumnNull("NumEndFGTS_erh") Then
                o.NumEndFGTS_erh = NumEndFGTS_erh
            End If
            If Not IsColumnNull("NumBrrFGTS_erh") Then
                o.NumBrrFGTS_erh = NumBrrFGTS_erh
            End If
            If Not IsColumnNull("NumLogrFGTS_erh") Then
                o.NumLogrFGTS_erh = NumLogrFGTS_erh
            End If
            If Not IsColumnNull("NatDeclarante_erh") Then
                o.NatDeclarante_erh = NatDeclarante_erh
            End If
            If Not IsColumnNull("CodPesRespFolha_erh") Then
                ' CodPesRespFolha_erh is guarded the same way as CodPesResp_erh and CodPesDir_erh,
                ' so none of these three Int columns is read while it is null.
                o.CodPesRespFolha_erh = CodPesRespFolha_erh
            End If
            If Not IsColumnNull("CentralizarFGTS_erh") Then
                ' For a Boolean field, whose default is False, a null column and a stored 0 both
                ' end up as False, because the null case is simply skipped.
                o.CentralizarFGTS_erh = CentralizarFGTS_erh
            End If
            If Not IsColumnNull("DataMesFolha_erh") Then
                o.DataMesFolha_erh = DataMesFolha_erh
            End If
            If Not IsColumnNull("DataUltMes_erh") Then
                o.DataUltMes_erh = DataUltMes_erh
            End If
            If Not IsColumnNull("UsrAprovMesFolha_erh") Then
                ' UsrAprovMesFolha_erh and DataAprovMesFolha_erh below are tested separately. A
                ' row with a user and no date gives a filled user field and a default date.
                o.UsrAprovMesFolha_erh = UsrAprovMesFolha_erh
            End If
            If Not IsColumnNull("DataAprovMesFolha_erh") Then
                o.DataAprovMesFolha_erh = DataAprovMesFolha_erh
            End If
            If Not IsColumnNull("PorcFAP_erh") Then
                ' PorcFAP_erh is copied like the other rates. The 18 and 6 passed for its
                ' parameter play no part in this read.
                o.PorcFAP_erh = PorcFAP_erh
            End If
            If Not IsColumnNull("NumProcFAP_erh") Then
                ' NumProcFAP_erh and NumProcRAT_erh each have their own test, so one may be copied
                ' while the other is null.
                o.NumProcFAP_erh = NumProcFAP_erh
            End If
            If Not IsColumnNull("NumProcRAT_erh") Then
                o.NumProcRAT_erh = NumProcRAT_erh
            End If
            If Not IsColumnNull("CodTercsSusp_erh") Then
                o.CodTercsSusp_erh = CodTercsSusp_erh
            End If
            If Not IsColumnNull("IndContribuicao_erh") Then
                o.IndContribuicao_erh = IndContribuicao_erh
            End If
            If Not IsColumnNull("TipoLotacaoTrib_erh") Then
                o.TipoLotacaoTrib_erh = TipoLotacaoTrib_erh
            End If
            If Not IsColumnNull("DtProducaoeSocial_erh") Then
                o.DtProducaoeSocial_erh = DtProducaoeSocial_erh
            End If
            If Not IsColumnNull("EnviarESocial_erh") Then
                o.EnviarESocial_erh = EnviarESocial_erh
            End If
            If Not IsColumnNull("TipoAmbienteES_erh") Then
                ' TipoAmbienteES_erh is the last column copied here that also has a property in
                ' the Parameters block.
                o.TipoAmbienteES_erh = TipoAmbienteES_erh
            End If
            ' DataInicio_erh and PorcContribSocialFGTS_erh follow the same null pattern.
            ' Neither has a parameter in the Parameters block of this file.
            If Not IsColumnNull("DataInicio_erh") Then
                ' DataInicio_erh is read through the entity property in the same way as the
                ' columns that do have parameters. The only gate is its IsColumnNull test.
                o.DataInicio_erh = DataInicio_erh
            End If
            If Not IsColumnNull("PorcContribSocialFGTS_erh") Then
                ' This is the last copy. After it, control leaves the record branch and the filled
                ' object is returned, and each call hands back a separate EmpRHInfo.
                o.PorcContribSocialFGTS_erh = PorcContribSocialFGTS_erh
            End If
        End If
        ' Fields whose column was null keep the default value of their type in the returned
        ' object.
        Return o
    End Function


End Class
