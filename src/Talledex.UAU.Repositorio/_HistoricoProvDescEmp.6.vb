' Maps the rows of one table between an ADO recordset and plain objects, as part of an abstract
' data-access class built on SqlClientEntity. GetInfoData reads the row under the cursor of
' DefaultView through the class's column properties and copies it into a new
' HistoricoProvDescEmpInfo; guarded columns that hold NULL leave the target at its default. The
' nested Parameters class builds one ADODB parameter per column, named with an @ prefix and typed
' and sized for it. HistoricoProvDescEmpColumnNames gives COM clients the bare column names, so
' one name can appear in three places that must change together.
Partial Public MustInherit Class _HistoricoProvDescEmp
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "GetInfoData"
    ''' <summary>
    ''' Copies the row under the cursor of DefaultView into a new HistoricoProvDescEmpInfo. It reads
    ''' the current row only and does not move the cursor. It never returns Nothing, even when there
    ''' is no current row.
    ''' </summary>
    Public Function GetInfoData() As HistoricoProvDescEmpInfo
        ' A new object is built on every call, so two calls for the same row give two separate
        ' instances. A caller can edit one without touching the other or the recordset, and the
        ' snapshot does not follow later moves of the cursor.
        Dim infoData As New HistoricoProvDescEmpInfo

        ' ADO sets EOF or BOF when there is no current row, and then every copy below is skipped
        ' and an object holding only its default values is returned.
        If Not (DefaultView.EOF OrElse DefaultView.BOF) Then
            ' The columns from here down to DataCad_PDEmp are copied with no IsColumnNull check,
            ' so the code treats them as always holding a value. A column that may be NULL belongs
            ' in the guarded group below, where a NULL leaves the target at its default instead of
            ' being read through the column property.
            infoData.Num_PDEmp = Num_PDEmp
            infoData.CodProvDesc_PDEmp = CodProvDesc_PDEmp
            infoData.CodEmp_PDEmp = CodEmp_PDEmp
            infoData.Descricao_PDEmp = Descricao_PDEmp
            infoData.Tipo_PDEmp = Tipo_PDEmp
            infoData.TipoCalculo_PDEmp = TipoCalculo_PDEmp
            infoData.QtdeValor_PDEmp = QtdeValor_PDEmp
            infoData.Porcentual_PDEmp = Porcentual_PDEmp
            infoData.BaseCalculo_PDEmp = BaseCalculo_PDEmp
            infoData.HoraExtraDSR_PDEmp = HoraExtraDSR_PDEmp
            infoData.PorcDSR_PDEmp = PorcDSR_PDEmp
            infoData.RAIS_PDEmp = RAIS_PDEmp
            infoData.CategDirf_PDEmp = CategDirf_PDEmp
            infoData.Rescisao_PDEmp = Rescisao_PDEmp
            infoData.Irrf_PDEmp = Irrf_PDEmp
            infoData.Inss_PDEmp = Inss_PDEmp
            infoData.Fgts_PDEmp = Fgts_PDEmp
            infoData.DecTerceiro_PDEmp = DecTerceiro_PDEmp
            infoData.Ferias_PDEmp = Ferias_PDEmp
            infoData.PensaoAl_PDEmp = PensaoAl_PDEmp
            infoData.ContSindical_PDEmp = ContSindical_PDEmp
            infoData.BaseAdtoQuinz_PDEmp = BaseAdtoQuinz_PDEmp
            infoData.AtInat_PDEmp = AtInat_PDEmp
            infoData.VerbaIrrf_PDEmp = VerbaIrrf_PDEmp
            infoData.VerbaDec_PDEmp = VerbaDec_PDEmp
            infoData.VerbaInss_PDEmp = VerbaInss_PDEmp
            infoData.Fixo_PDEmp = Fixo_PDEmp
            infoData.ValorLimite_PDEmp = ValorLimite_PDEmp
            infoData.ValorExterno_PDEmp = ValorExterno_PDEmp
            infoData.Instituto_PDEmp = Instituto_PDEmp
            infoData.UsrCad_PDEmp = UsrCad_PDEmp
            infoData.DataCad_PDEmp = DataCad_PDEmp

            ' Each guard passes the column name as a literal string, so it has to match the
            ' recordset column exactly and agree with the property read on the same line. For
            ' example, when Cap_PDEmp is NULL on the current row, the assignment is skipped and
            ' infoData.Cap_PDEmp keeps whatever value HistoricoProvDescEmpInfo gives it on
            ' construction.
            If Not IsColumnNull("CodEntidade_PDEmp") Then infoData.CodEntidade_PDEmp = CodEntidade_PDEmp
            If Not IsColumnNull("Cap_PDEmp") Then infoData.Cap_PDEmp = Cap_PDEmp
            If Not IsColumnNull("UsrAlt_PDEmp") Then infoData.UsrAlt_PDEmp = UsrAlt_PDEmp
            If Not IsColumnNull("DataAlt_PDEmp") Then infoData.DataAlt_PDEmp = DataAlt_PDEmp
            If Not IsColumnNull("Retencao_PDEmp") Then infoData.Retencao_PDEmp = Retencao_PDEmp
            If Not IsColumnNull("CodTv_PDEmp") Then infoData.CodTv_PDEmp = CodTv_PDEmp
            If Not IsColumnNull("CodPesFav_PDEmp") Then infoData.CodPesFav_PDEmp = CodPesFav_PDEmp
            If Not IsColumnNull("ChequeNominal_PDEmp") Then infoData.ChequeNominal_PDEmp = ChequeNominal_PDEmp
            If Not IsColumnNull("DiasTrab_PDEmp") Then infoData.DiasTrab_PDEmp = DiasTrab_PDEmp
            If Not IsColumnNull("CodEventoRes_PDEmp") Then infoData.CodEventoRes_PDEmp = CodEventoRes_PDEmp
            If Not IsColumnNull("CodEventoPonto_PDEmp") Then infoData.CodEventoPonto_PDEmp = CodEventoPonto_PDEmp
            ' Several columns here share a name with a parameter later in this file whose declared
            ' type is TinyInt, Int, Bit or VarChar. The guard is the same whatever the type,
            ' because only IsColumnNull decides whether the value is read.
            If Not IsColumnNull("Anexos_PDEmp") Then infoData.Anexos_PDEmp = Anexos_PDEmp
            If Not IsColumnNull("Salario_PDEmp") Then infoData.Salario_PDEmp = Salario_PDEmp
            If Not IsColumnNull("Natureza_PDEmp") Then infoData.Natureza_PDEmp = Natureza_PDEmp
            If Not IsColumnNull("NumProcINSS_PDEmp") Then infoData.NumProcINSS_PDEmp = NumProcINSS_PDEmp
            If Not IsColumnNull("NumProcIRRF_PDEmp") Then infoData.NumProcIRRF_PDEmp = NumProcIRRF_PDEmp
            If Not IsColumnNull("NumProcFGTS_PDEmp") Then infoData.NumProcFGTS_PDEmp = NumProcFGTS_PDEmp
            If Not IsColumnNull("VerbaIrrfPlr_PDEmp") Then infoData.VerbaIrrfPlr_PDEmp = VerbaIrrfPlr_PDEmp
            If Not IsColumnNull("DiasHoras_PDEmp") Then infoData.DiasHoras_PDEmp = DiasHoras_PDEmp
            If Not IsColumnNull("CodIncINSS_PDEmp") Then infoData.CodIncINSS_PDEmp = CodIncINSS_PDEmp
            If Not IsColumnNull("CodIncIRRF_PDEmp") Then infoData.CodIncIRRF_PDEmp = CodIncIRRF_PDEmp
            If Not IsColumnNull("CodIncFGTS_PDEmp") Then infoData.CodIncFGTS_PDEmp = CodIncFGTS_PDEmp
            If Not IsColumnNull("ExtensaoDecisao_PDEmp") Then infoData.ExtensaoDecisao_PDEmp = ExtensaoDecisao_PDEmp
            ' The validity start and end dates are guarded one at a time. A row can carry one
            ' without the other, and the missing one stays at the Info default while the other is
            ' copied.
            If Not IsColumnNull("InicioValidade_PDEmp") Then infoData.InicioValidade_PDEmp = InicioValidade_PDEmp
            If Not IsColumnNull("TerminoValidade_PDEmp") Then infoData.TerminoValidade_PDEmp = TerminoValidade_PDEmp
            If Not IsColumnNull("DiasTrabDescFolha_PDEmp") Then infoData.DiasTrabDescFolha_PDEmp = DiasTrabDescFolha_PDEmp
            If Not IsColumnNull("DiasTrabDescAdiant_PDEmp") Then infoData.DiasTrabDescAdiant_PDEmp = DiasTrabDescAdiant_PDEmp
            If Not IsColumnNull("DiasTrabDescRescisao_PDEmp") Then infoData.DiasTrabDescRescisao_PDEmp = DiasTrabDescRescisao_PDEmp
            If Not IsColumnNull("CapEstorno_PDEmp") Then infoData.CapEstorno_PDEmp = CapEstorno_PDEmp
            If Not IsColumnNull("Observacao_PDEmp") Then infoData.Observacao_PDEmp = Observacao_PDEmp
            ' DataInicio_PDEmp sits among the guarded columns but is copied with no null check,
            ' like the block above, so this column is assumed never NULL. The order of these
            ' assignments has no effect, because each one writes a separate property of infoData.
            infoData.DataInicio_PDEmp = DataInicio_PDEmp
            If Not IsColumnNull("DataTermino_PDEmp") Then infoData.DataTermino_PDEmp = DataTermino_PDEmp
            ' Acao_PDEmp, like DataInicio_PDEmp and TipoHistorico_PDEmp below, is read with no
            ' guard even though its neighbours are guarded. Only the presence or absence of a
            ' guard sets how NULL is handled for a column, not where the line sits.
            infoData.Acao_PDEmp = Acao_PDEmp
            If Not IsColumnNull("CodEvento_PDEmp") Then infoData.CodEvento_PDEmp = CodEvento_PDEmp
            If Not IsColumnNull("Alocacao_PDEmp") Then infoData.Alocacao_PDEmp = Alocacao_PDEmp
            If Not IsColumnNull("AlocacaoDiasTrabDesc_PDEmp") Then infoData.AlocacaoDiasTrabDesc_PDEmp = AlocacaoDiasTrabDesc_PDEmp
            ' TipoHistorico_PDEmp is read unconditionally. Its parameter below is declared as Bit,
            ' so the column holds one of two values.
            infoData.TipoHistorico_PDEmp = TipoHistorico_PDEmp
            If Not IsColumnNull("IncImp_PDEmp") Then infoData.IncImp_PDEmp = IncImp_PDEmp

        End If

        ' Callers cannot tell a missing row from a row whose fields all equal the defaults by the
        ' returned object alone. They need to check the recordset themselves if that difference matters.
        Return infoData
    End Function
#End Region

    ''' <summary>
    ''' Hidden from COM, unlike HistoricoProvDescEmpColumnNames, so only .NET callers use these
    ''' shared properties. Each property has one parameter per column that GetInfoData copies, in
    ''' the same order. No property keeps what it returns: every read calls
    ''' UAUADODBUtil.CriaADODBAParameter again with the @-prefixed name, a type and a size.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Fixed-width types such as BigInt, SmallInt, TinyInt, Int, Bit and DateTime pass 0 as the
        ''' size, while every VarChar passes its maximum length. Num_PDEmp and CodEvento_PDEmp are
        ''' the only BigInt parameters here.
        ''' </summary>
        Public Shared ReadOnly Property [Num_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_PDEmp", Data.SqlDbType.BigInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [CodProvDesc_PDEmp]() As UAUADODB.Parameter
            Get
                ' CodProvDesc_PDEmp and CodEmp_PDEmp are the only SmallInt parameters. A caller
                ' setting their value must stay within the SmallInt range.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_PDEmp", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [CodEmp_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEmp_PDEmp", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [Descricao_PDEmp]() As UAUADODB.Parameter
            Get
                ' The size for a VarChar parameter is its maximum length in characters, 50 for
                ' Descricao_PDEmp. A value set on the parameter should fit within that length.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_PDEmp", Data.SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property [Tipo_PDEmp]() As UAUADODB.Parameter
            Get
                ' Tipo_PDEmp is declared as a VarChar of length 1, the same as QtdeValor_PDEmp,
                ' HoraExtraDSR_PDEmp, Irrf_PDEmp, Inss_PDEmp, Fgts_PDEmp and DiasHoras_PDEmp, so
                ' each holds a single character.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_PDEmp", Data.SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property [TipoCalculo_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoCalculo_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [QtdeValor_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeValor_PDEmp", Data.SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property [Porcentual_PDEmp]() As UAUADODB.Parameter
            Get
                ' This is a different overload of the helper. It takes an ADO DataTypeEnum value,
                ' adDouble, rather than a SqlDbType, followed by the two numbers 18 and 6 instead
                ' of a single size. Porcentual_PDEmp, PorcDSR_PDEmp, ValorLimite_PDEmp and
                ' ValorExterno_PDEmp are the only parameters built this way.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Porcentual_PDEmp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property [BaseCalculo_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BaseCalculo_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [HoraExtraDSR_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HoraExtraDSR_PDEmp", Data.SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property [PorcDSR_PDEmp]() As UAUADODB.Parameter
            Get
                ' PorcDSR_PDEmp uses the same adDouble call with 18 and 6 as Porcentual_PDEmp. A
                ' change to how those values are passed has to be made in all four adDouble
                ' properties.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcDSR_PDEmp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property [RAIS_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@RAIS_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [CategDirf_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CategDirf_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [Rescisao_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Rescisao_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [Irrf_PDEmp]() As UAUADODB.Parameter
            Get
                ' Irrf_PDEmp is a one-character VarChar, while VerbaIrrf_PDEmp below is a TinyInt.
                ' The two are separate columns with separate types.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Irrf_PDEmp", Data.SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property [Inss_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Inss_PDEmp", Data.SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property [Fgts_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Fgts_PDEmp", Data.SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property [DecTerceiro_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DecTerceiro_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [Ferias_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ferias_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [PensaoAl_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PensaoAl_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [ContSindical_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContSindical_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [BaseAdtoQuinz_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BaseAdtoQuinz_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [AtInat_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [VerbaIrrf_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VerbaIrrf_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [VerbaDec_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VerbaDec_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [VerbaInss_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VerbaInss_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [Fixo_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Fixo_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [ValorLimite_PDEmp]() As UAUADODB.Parameter
            Get
                ' ValorLimite_PDEmp and ValorExterno_PDEmp below are built with adDouble and 18,
                ' 6, like the two percentage columns above. They are the only other parameters
                ' that do not use a SqlDbType.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorLimite_PDEmp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property [ValorExterno_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorExterno_PDEmp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property [Instituto_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Instituto_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [UsrCad_PDEmp]() As UAUADODB.Parameter
            Get
                ' UsrCad_PDEmp and UsrAlt_PDEmp are VarChar of length 8, so a user identifier
                ' written through them is limited to eight characters.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_PDEmp", Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property [DataCad_PDEmp]() As UAUADODB.Parameter
            Get
                ' The cadastre and alteration dates are DateTime with size 0. In GetInfoData,
                ' DataCad_PDEmp is copied unconditionally while DataAlt_PDEmp is guarded by
                ' IsColumnNull.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_PDEmp", Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [CodEntidade_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEntidade_PDEmp", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [Cap_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cap_PDEmp", Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property [UsrAlt_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_PDEmp", Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property [DataAlt_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_PDEmp", Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [Retencao_PDEmp]() As UAUADODB.Parameter
            Get
                ' Retencao_PDEmp, DiasTrab_PDEmp and TipoHistorico_PDEmp are the Bit parameters.
                ' Bit is fixed width, so the size is 0.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Retencao_PDEmp", Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [CodTv_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodTv_PDEmp", Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property [CodPesFav_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPesFav_PDEmp", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [ChequeNominal_PDEmp]() As UAUADODB.Parameter
            Get
                ' ChequeNominal_PDEmp allows 150 characters. Among these parameters, only
                ' Observacao_PDEmp at 255 is longer.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ChequeNominal_PDEmp", Data.SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property [DiasTrab_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasTrab_PDEmp", Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [CodEventoRes_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEventoRes_PDEmp", Data.SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property [CodEventoPonto_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEventoPonto_PDEmp", Data.SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property [Anexos_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [Salario_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Salario_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [Natureza_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Natureza_PDEmp", Data.SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property [NumProcINSS_PDEmp]() As UAUADODB.Parameter
            Get
                ' The three NumProc parameters are Int. CodPesFav_PDEmp, CodEntidade_PDEmp and
                ' IncImp_PDEmp are the other Int parameters.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProcINSS_PDEmp", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [NumProcIRRF_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProcIRRF_PDEmp", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [NumProcFGTS_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProcFGTS_PDEmp", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [VerbaIrrfPlr_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VerbaIrrfPlr_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [DiasHoras_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasHoras_PDEmp", Data.SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property [CodIncINSS_PDEmp]() As UAUADODB.Parameter
            Get
                ' The CodInc sizes are not uniform: INSS and FGTS allow 2 characters, while IRRF
                ' below allows 4. Copying one property's call to make another would carry the
                ' wrong size.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIncINSS_PDEmp", Data.SqlDbType.VarChar, 2)
            End Get
        End Property
        Public Shared ReadOnly Property [CodIncIRRF_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIncIRRF_PDEmp", Data.SqlDbType.VarChar, 4)
            End Get
        End Property
        Public Shared ReadOnly Property [CodIncFGTS_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIncFGTS_PDEmp", Data.SqlDbType.VarChar, 2)
            End Get
        End Property
        Public Shared ReadOnly Property [ExtensaoDecisao_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ExtensaoDecisao_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [InicioValidade_PDEmp]() As UAUADODB.Parameter
            Get
                ' InicioValidade_PDEmp and TerminoValidade_PDEmp are separate DateTime parameters,
                ' and both are guarded in GetInfoData.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@InicioValidade_PDEmp", Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [TerminoValidade_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TerminoValidade_PDEmp", Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [DiasTrabDescFolha_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasTrabDescFolha_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [DiasTrabDescAdiant_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasTrabDescAdiant_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [DiasTrabDescRescisao_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasTrabDescRescisao_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [CapEstorno_PDEmp]() As UAUADODB.Parameter
            Get
                ' CapEstorno_PDEmp has the same VarChar length of 30 as Cap_PDEmp.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapEstorno_PDEmp", Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property [Observacao_PDEmp]() As UAUADODB.Parameter
            Get
                ' Observacao_PDEmp, at 255 characters, is the widest VarChar in this class.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Observacao_PDEmp", Data.SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property [DataInicio_PDEmp]() As UAUADODB.Parameter
            Get
                ' DataInicio_PDEmp is copied with no null check in GetInfoData, while
                ' DataTermino_PDEmp below is guarded. Both parameters are DateTime with size 0.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataInicio_PDEmp", Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [DataTermino_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataTermino_PDEmp", Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [Acao_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Acao_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [CodEvento_PDEmp]() As UAUADODB.Parameter
            Get
                ' CodEvento_PDEmp is BigInt, the same type as Num_PDEmp. The other event codes,
                ' CodEventoRes_PDEmp and CodEventoPonto_PDEmp, are VarChar of 10 and 20.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEvento_PDEmp", Data.SqlDbType.BigInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [Alocacao_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Alocacao_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [AlocacaoDiasTrabDesc_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AlocacaoDiasTrabDesc_PDEmp", Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [TipoHistorico_PDEmp]() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoHistorico_PDEmp", Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [IncImp_PDEmp]() As UAUADODB.Parameter
            Get
                ' IncImp_PDEmp is the last column that GetInfoData copies, guarded by
                ' IsColumnNull, and its parameter is an Int with size 0.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IncImp_PDEmp", Data.SqlDbType.Int, 0)
            End Get
        End Property
    End Class
    <Microsoft.VisualBasic.ComClass()>
    Partial Public Class HistoricoProvDescEmpColumnNames

        Public ReadOnly Property [Num_PDEmp]() As String
            Get
                Return "Num_PDEmp"
            End Get
        End Property
        Public ReadOnly Property [CodProvDesc_PDEmp]() As String
            Get
                Return "CodProvDesc_PDEmp"
            End Get
        End Property
        Public ReadOnly Property [CodEmp_PDEmp]() As String
            Get
                Return "CodEmp_PDEmp"
            End Get
        End Property
        ''' <summary>
        ''' Because each name is a hard-coded literal, renaming a column needs the string here, the
        ''' IsColumnNull argument and the Parameters name all changed together.
        ''' </summary>
        Public ReadOnly Property [Descricao_PDEmp]() As String
            Get
                Return "Descricao_PDEmp"
            End Get
        End Property
        Public ReadOnly Property [Tipo_PDEmp]() As String
            Get
                Return "Tipo_PDEmp"
            End Get
        End Property
        Public ReadOnly Property [TipoCalculo_PDEmp]() As String
            Get
                Return "TipoCalculo_PDEmp"
            End Get
        End Property
        Public ReadOnly Property [QtdeValor_PDEmp]() As String
            Get
                Return "QtdeValor_PDEmp"
            End Get
        End Property
        Public ReadOnly Property [Porcentual_PDEmp]() As String
            Get
                Return "Porcentual_PDEmp"
            End Get
        End Property
        Public ReadOnly Property [BaseCalculo_PDEmp]() As String
            Get
                Return "BaseCalculo_PDEmp"
            End Get
        End Property
        Public ReadOnly Property [HoraExtraDSR_PDEmp]() As String
            Get
                ' The literal repeats the property name exactly, including the letter case, as the
                ' IsColumnNull calls in GetInfoData spell it.
                Return "HoraExtraDSR_PDEmp"
            End Get
        End Property
        Public ReadOnly Property [PorcDSR_PDEmp]() As String
            Get
                Return "PorcDSR_PDEmp"
            End Get
        End Property
        Public ReadOnly Property [RAIS_PDEmp]() As String
            Get
                Return "RAIS_PDEmp"
            End Get
        End Property
        Public ReadOnly Property [CategDirf_PDEmp]() As String
            Get
                Return "CategDirf_PDEmp"
            End Get
        End Property
        Public ReadOnly Property [Rescisao_PDEmp]() As String
            Get
                ' Each property in this class follows the same pattern. A column added elsewhere
                ' in this file needs a matching property here to be reachable by name from COM.
                Return "Rescisao_PDEmp"
            End Get
        End Property

    End Class

End Class
