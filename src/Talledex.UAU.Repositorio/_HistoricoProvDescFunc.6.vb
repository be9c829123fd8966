' Copies one row of a history table into a HistoricoProvDescFuncInfo object and supplies ADO
' command parameters and column-name strings for the same columns. GetInfoData reads the row that
' DefaultView is currently on, through this class's own typed properties, so a caller has to
' position the recordset before calling it. The nested Parameters class creates ADODB parameters
' through UAUADODBUtil.CriaADODBAParameter, one per column, each named with an "@" prefix.
' HistoricoProvDescFuncColumnNames returns each column name as a plain string for COM callers.
' Three lists must stay aligned: the IsColumnNull literals, the parameter names without "@", and
' the column-name strings.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _HistoricoProvDescFunc
  Inherits SqlClientEntity

  ''' <summary>
  ''' Copies the current row of DefaultView into a new HistoricoProvDescFuncInfo. An object is always
  ''' returned, never Nothing. When there is no current row, none of its properties are assigned.
  ''' </summary>
  Public Function GetInfoData() As Talledex.UAU.Repositorio.HistoricoProvDescFuncInfo
    ' The object is created before the row test, so the BOF/EOF path returns an instance rather
    ' than Nothing. On that path it carries only what the HistoricoProvDescFuncInfo constructor
    ' sets.
    Dim t As New Talledex.UAU.Repositorio.HistoricoProvDescFuncInfo

    ' ADO reports BOF or EOF as true when there is no current row, and then the copy is skipped.
    If ( _
      (Not Me.DefaultView.EOF) AndAlso _
      (Not Me.DefaultView.BOF)) Then

      ' These 33 assignments, from Num_PDFunc through DataCad_PDFunc, run without any IsColumnNull
      ' test, unlike most of the columns further down. A null in one of them reaches the typed
      ' property directly, and what happens then depends on that property, not on this method.
      t.Num_PDFunc = Num_PDFunc
      t.CodProvDesc_PDFunc = CodProvDesc_PDFunc
      t.NumCapRH_PDFunc = NumCapRH_PDFunc
      t.CodEmp_PDFunc = CodEmp_PDFunc
      t.Descricao_PDFunc = Descricao_PDFunc
      t.Tipo_PDFunc = Tipo_PDFunc
      t.TipoCalculo_PDFunc = TipoCalculo_PDFunc
      t.QtdeValor_PDFunc = QtdeValor_PDFunc
      t.Porcentual_PDFunc = Porcentual_PDFunc
      t.BaseCalculo_PDFunc = BaseCalculo_PDFunc
      t.HoraExtraDSR_PDFunc = HoraExtraDSR_PDFunc
      t.PorcDSR_PDFunc = PorcDSR_PDFunc
      t.RAIS_PDFunc = RAIS_PDFunc
      t.CategDirf_PDFunc = CategDirf_PDFunc
      t.Rescisao_PDFunc = Rescisao_PDFunc
      t.Irrf_PDFunc = Irrf_PDFunc
      t.Inss_PDFunc = Inss_PDFunc
      t.Fgts_PDFunc = Fgts_PDFunc
      t.DecTerceiro_PDFunc = DecTerceiro_PDFunc
      t.Ferias_PDFunc = Ferias_PDFunc
      t.PensaoAl_PDFunc = PensaoAl_PDFunc
      t.ContSindical_PDFunc = ContSindical_PDFunc
      t.BaseAdtoQuinz_PDFunc = BaseAdtoQuinz_PDFunc
      t.AtInat_PDFunc = AtInat_PDFunc
      t.VerbaIrrf_PDFunc = VerbaIrrf_PDFunc
      t.VerbaDec_PDFunc = VerbaDec_PDFunc
      t.VerbaInss_PDFunc = VerbaInss_PDFunc
      t.Fixo_PDFunc = Fixo_PDFunc
      t.ValorLimite_PDFunc = ValorLimite_PDFunc
      t.ValorExterno_PDFunc = ValorExterno_PDFunc
      t.Instituto_PDFunc = Instituto_PDFunc
      t.UsrCad_PDFunc = UsrCad_PDFunc
      ' DataCad_PDFunc is the last unconditional copy in this run. From the next column on, each
      ' value is copied only when IsColumnNull returns False for the literal name.
      t.DataCad_PDFunc = DataCad_PDFunc
      ' Each optional column is tested by name before its typed property is read. On null, the
      ' info property is not assigned and keeps whatever the new info object starts with, so a
      ' caller cannot tell a null column from that starting value. The literal passed to
      ' IsColumnNull must be the exact column name.
      If Not Me.IsColumnNull("CodEntidade_PDFunc") Then
        t.CodEntidade_PDFunc = CodEntidade_PDFunc
      End If
      ' Cap_PDFunc and CapEstorno_PDFunc are both 30-character VarChar values in Parameters. Both
      ' are optional here, so either may be left unassigned on the returned object.
      If Not Me.IsColumnNull("Cap_PDFunc") Then
        t.Cap_PDFunc = Cap_PDFunc
      End If
      If Not Me.IsColumnNull("UsrAlt_PDFunc") Then
        t.UsrAlt_PDFunc = UsrAlt_PDFunc
      End If
      ' DataAlt_PDFunc is optional, but DataCad_PDFunc above is copied unconditionally. The
      ' creation date is therefore always assigned when a row exists, and the alteration date only
      ' when it is present.
      If Not Me.IsColumnNull("DataAlt_PDFunc") Then
        t.DataAlt_PDFunc = DataAlt_PDFunc
      End If
      If Not Me.IsColumnNull("Retencao_PDFunc") Then
        t.Retencao_PDFunc = Retencao_PDFunc
      End If
      If Not Me.IsColumnNull("CodTv_PDFunc") Then
        t.CodTv_PDFunc = CodTv_PDFunc
      End If
      If Not Me.IsColumnNull("CodPesFav_PDFunc") Then
        t.CodPesFav_PDFunc = CodPesFav_PDFunc
      End If
      If Not Me.IsColumnNull("ChequeNominal_PDFunc") Then
        t.ChequeNominal_PDFunc = ChequeNominal_PDFunc
      End If
      ' DiasTrab_PDFunc is a Bit column, so a null here is distinct from False in the row. After
      ' the copy, the returned object cannot show that difference.
      If Not Me.IsColumnNull("DiasTrab_PDFunc") Then
        t.DiasTrab_PDFunc = DiasTrab_PDFunc
      End If
      If Not Me.IsColumnNull("CodEventoRes_PDFunc") Then
        t.CodEventoRes_PDFunc = CodEventoRes_PDFunc
      End If
      If Not Me.IsColumnNull("CodEventoPonto_PDFunc") Then
        t.CodEventoPonto_PDFunc = CodEventoPonto_PDFunc
      End If
      If Not Me.IsColumnNull("Anexos_PDFunc") Then
        t.Anexos_PDFunc = Anexos_PDFunc
      End If
      If Not Me.IsColumnNull("Salario_PDFunc") Then
        t.Salario_PDFunc = Salario_PDFunc
      End If
      If Not Me.IsColumnNull("Natureza_PDFunc") Then
        t.Natureza_PDFunc = Natureza_PDFunc
      End If
      ' The three NumProc columns for INSS, IRRF and FGTS are each tested separately. Any subset
      ' of them can be set on the result, for example only IRRF when the other two are null.
      If Not Me.IsColumnNull("NumProcINSS_PDFunc") Then
        t.NumProcINSS_PDFunc = NumProcINSS_PDFunc
      End If
      If Not Me.IsColumnNull("NumProcIRRF_PDFunc") Then
        t.NumProcIRRF_PDFunc = NumProcIRRF_PDFunc
      End If
      If Not Me.IsColumnNull("NumProcFGTS_PDFunc") Then
        t.NumProcFGTS_PDFunc = NumProcFGTS_PDFunc
      End If
      If Not Me.IsColumnNull("VerbaIrrfPlr_PDFunc") Then
        t.VerbaIrrfPlr_PDFunc = VerbaIrrfPlr_PDFunc
      End If
      If Not Me.IsColumnNull("DiasHoras_PDFunc") Then
        t.DiasHoras_PDFunc = DiasHoras_PDFunc
      End If
      ' The three CodInc columns are tested like the NumProc ones, but their VarChar widths differ
      ' in Parameters: 2 for INSS, 4 for IRRF and 2 for FGTS.
      If Not Me.IsColumnNull("CodIncINSS_PDFunc") Then
        t.CodIncINSS_PDFunc = CodIncINSS_PDFunc
      End If
      If Not Me.IsColumnNull("CodIncIRRF_PDFunc") Then
        t.CodIncIRRF_PDFunc = CodIncIRRF_PDFunc
      End If
      If Not Me.IsColumnNull("CodIncFGTS_PDFunc") Then
        t.CodIncFGTS_PDFunc = CodIncFGTS_PDFunc
      End If
      If Not Me.IsColumnNull("ExtensaoDecisao_PDFunc") Then
        t.ExtensaoDecisao_PDFunc = ExtensaoDecisao_PDFunc
      End If
      ' InicioValidade_PDFunc and TerminoValidade_PDFunc are tested independently. A row with a
      ' start and no end yields an object with only the start assigned.
      If Not Me.IsColumnNull("InicioValidade_PDFunc") Then
        t.InicioValidade_PDFunc = InicioValidade_PDFunc
      End If
      If Not Me.IsColumnNull("TerminoValidade_PDFunc") Then
        t.TerminoValidade_PDFunc = TerminoValidade_PDFunc
      End If
      If Not Me.IsColumnNull("DiasTrabDescFolha_PDFunc") Then
        t.DiasTrabDescFolha_PDFunc = DiasTrabDescFolha_PDFunc
      End If
      If Not Me.IsColumnNull("DiasTrabDescAdiant_PDFunc") Then
        t.DiasTrabDescAdiant_PDFunc = DiasTrabDescAdiant_PDFunc
      End If
      If Not Me.IsColumnNull("DiasTrabDescRescisao_PDFunc") Then
        t.DiasTrabDescRescisao_PDFunc = DiasTrabDescRescisao_PDFunc
      End If
      If Not Me.IsColumnNull("CapEstorno_PDFunc") Then
        t.CapEstorno_PDFunc = CapEstorno_PDFunc
      End If
      If Not Me.IsColumnNull("Observacao_PDFunc") Then
        t.Observacao_PDFunc = Observacao_PDFunc
      End If
      ' DataInicio_PDFunc is read with no null test, even though it sits between optional columns.
      ' By contrast, its partner DataTermino_PDFunc on the next lines is guarded.
      t.DataInicio_PDFunc = DataInicio_PDFunc
      If Not Me.IsColumnNull("DataTermino_PDFunc") Then
        t.DataTermino_PDFunc = DataTermino_PDFunc
      End If
      ' Acao_PDFunc is another unconditional read in the middle of the guarded block. A new
      ' nullable column added here needs the same If IsColumnNull wrapper as its neighbours.
      t.Acao_PDFunc = Acao_PDFunc
      If Not Me.IsColumnNull("CodEvento_PDFunc") Then
        t.CodEvento_PDFunc = CodEvento_PDFunc
      End If
      If Not Me.IsColumnNull("Alocacao_PDFunc") Then
        t.Alocacao_PDFunc = Alocacao_PDFunc
      End If
      If Not Me.IsColumnNull("AlocacaoDiasTrabDesc_PDFunc") Then
        t.AlocacaoDiasTrabDesc_PDFunc = AlocacaoDiasTrabDesc_PDFunc
      End If
      ' TipoHistorico_PDFunc is read without a test, just like DataInicio_PDFunc and Acao_PDFunc.
      ' These three are the only unguarded reads after DataCad_PDFunc.
      t.TipoHistorico_PDFunc = TipoHistorico_PDFunc
      If Not Me.IsColumnNull("IncImp_PDFunc") Then
        t.IncImp_PDFunc = IncImp_PDFunc
      End If

    End If

    ' The same t is returned on both paths. Callers that need to know whether a row existed must
    ' check BOF/EOF themselves, because the result alone does not show it.
    Return t
  End Function

  ''' <summary>
  ''' ComVisible(False) keeps Parameters out of COM, while HistoricoProvDescFuncColumnNames below is
  ''' a ComClass. Every property here is Shared and calls the factory inside its getter, so each
  ''' read is a separate CriaADODBAParameter call and no instance is cached.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class Parameters

    Public Shared ReadOnly Property Num_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Num_PDFunc", _
                  System.Data.SqlDbType.BigInt, _
                  0 _
                )
      End Get
    End Property
    ''' <summary>
    ''' CodProvDesc_PDFunc and CodEmp_PDFunc are the only SmallInt parameters in this class. Every
    ''' other integer column uses TinyInt, Int or BigInt.
    ''' </summary>
    Public Shared ReadOnly Property CodProvDesc_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@CodProvDesc_PDFunc", _
                  System.Data.SqlDbType.SmallInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property NumCapRH_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@NumCapRH_PDFunc", _
                  System.Data.SqlDbType.Int, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property CodEmp_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@CodEmp_PDFunc", _
                  System.Data.SqlDbType.SmallInt, _
                  0 _
                )
      End Get
    End Property
    ''' <summary>
    ''' For VarChar parameters, the third argument is a character length, here 50. The other widths
    ''' in this class are 1, 2, 4, 5, 8, 10, 20, 30, 150 and 155, and each must stay in step with
    ''' its column.
    ''' </summary>
    Public Shared ReadOnly Property Descricao_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Descricao_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  50 _
                )
      End Get
    End Property
    ''' <summary>
    ''' Tipo_PDFunc has a VarChar width of 1. The same single-character width is used by QtdeValor,
    ''' HoraExtraDSR, Irrf, Inss, Fgts and DiasHoras.
    ''' </summary>
    Public Shared ReadOnly Property Tipo_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Tipo_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  1 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property TipoCalculo_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@TipoCalculo_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property QtdeValor_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@QtdeValor_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  1 _
                )
      End Get
    End Property
    ''' <summary>
    ''' This property uses UAUADODB.DataTypeEnum.adDouble instead of a SqlDbType and passes two
    ''' numbers, 18 and 6, rather than one size. Only PorcDSR, ValorLimite and ValorExterno share
    ''' this form.
    ''' </summary>
    Public Shared ReadOnly Property Porcentual_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Porcentual_PDFunc", _
                  UAUADODB.DataTypeEnum.adDouble, _
                  18, _
                  6 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property BaseCalculo_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@BaseCalculo_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property HoraExtraDSR_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@HoraExtraDSR_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  1 _
                )
      End Get
    End Property
    ''' <summary>
    ''' PorcDSR_PDFunc repeats the adDouble, 18, 6 form used by Porcentual_PDFunc. A change to one
    ''' of these calls does not carry over to the other three.
    ''' </summary>
    Public Shared ReadOnly Property PorcDSR_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@PorcDSR_PDFunc", _
                  UAUADODB.DataTypeEnum.adDouble, _
                  18, _
                  6 _
                )
      End Get
    End Property
    ''' <summary>
    ''' RAIS_PDFunc, CategDirf_PDFunc and the TinyInt properties that follow all pass
    ''' SqlDbType.TinyInt with size 0. They differ only in name.
    ''' </summary>
    Public Shared ReadOnly Property RAIS_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@RAIS_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property CategDirf_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@CategDirf_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property Rescisao_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Rescisao_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    ''' <summary>
    ''' Irrf_PDFunc is a one-character VarChar, while VerbaIrrf_PDFunc further down is a TinyInt.
    ''' The two must not share a parameter definition.
    ''' </summary>
    Public Shared ReadOnly Property Irrf_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Irrf_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  1 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property Inss_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Inss_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  1 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property Fgts_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Fgts_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  1 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property DecTerceiro_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@DecTerceiro_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property Ferias_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Ferias_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property PensaoAl_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@PensaoAl_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property ContSindical_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@ContSindical_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property BaseAdtoQuinz_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@BaseAdtoQuinz_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property AtInat_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@AtInat_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property VerbaIrrf_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@VerbaIrrf_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property VerbaDec_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@VerbaDec_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property VerbaInss_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@VerbaInss_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property Fixo_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Fixo_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    ''' <summary>
    ''' ValorLimite_PDFunc and ValorExterno_PDFunc are the third and fourth adDouble parameters.
    ''' Like Porcentual, they go through the factory form that takes a DataTypeEnum and two numbers.
    ''' </summary>
    Public Shared ReadOnly Property ValorLimite_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@ValorLimite_PDFunc", _
                  UAUADODB.DataTypeEnum.adDouble, _
                  18, _
                  6 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property ValorExterno_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@ValorExterno_PDFunc", _
                  UAUADODB.DataTypeEnum.adDouble, _
                  18, _
                  6 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property Instituto_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Instituto_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    ''' <summary>
    ''' UsrCad_PDFunc and UsrAlt_PDFunc are both VarChar 8. A value set on one has the same width
    ''' available on the other.
    ''' </summary>
    Public Shared ReadOnly Property UsrCad_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@UsrCad_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  8 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property DataCad_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@DataCad_PDFunc", _
                  System.Data.SqlDbType.DateTime, _
                  0 _
                )
      End Get
    End Property
    ''' <summary>
    ''' From here on, the properties follow the same column order as the guarded block in
    ''' GetInfoData, starting with CodEntidade_PDFunc. The parameter itself takes no argument that
    ''' marks it as nullable.
    ''' </summary>
    Public Shared ReadOnly Property CodEntidade_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@CodEntidade_PDFunc", _
                  System.Data.SqlDbType.Int, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property Cap_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Cap_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  30 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property UsrAlt_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@UsrAlt_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  8 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property DataAlt_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@DataAlt_PDFunc", _
                  System.Data.SqlDbType.DateTime, _
                  0 _
                )
      End Get
    End Property
    ''' <summary>
    ''' Retencao_PDFunc is one of three Bit parameters, with DiasTrab_PDFunc and
    ''' TipoHistorico_PDFunc. Each passes SqlDbType.Bit with size 0.
    ''' </summary>
    Public Shared ReadOnly Property Retencao_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Retencao_PDFunc", _
                  System.Data.SqlDbType.Bit, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property CodTv_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@CodTv_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  5 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property CodPesFav_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@CodPesFav_PDFunc", _
                  System.Data.SqlDbType.Int, _
                  0 _
                )
      End Get
    End Property
    ''' <summary>
    ''' ChequeNominal_PDFunc, at 150, is the second-widest VarChar here; only Observacao_PDFunc at
    ''' 155 is wider.
    ''' </summary>
    Public Shared ReadOnly Property ChequeNominal_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@ChequeNominal_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  150 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property DiasTrab_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@DiasTrab_PDFunc", _
                  System.Data.SqlDbType.Bit, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property CodEventoRes_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@CodEventoRes_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  10 _
                )
      End Get
    End Property
    ''' <summary>
    ''' CodEventoPonto_PDFunc is VarChar 20 and CodEventoRes_PDFunc is VarChar 10, while
    ''' CodEvento_PDFunc further down is BigInt. These three event codes do not share a type.
    ''' </summary>
    Public Shared ReadOnly Property CodEventoPonto_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@CodEventoPonto_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  20 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property Anexos_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Anexos_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property Salario_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Salario_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property Natureza_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Natureza_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  20 _
                )
      End Get
    End Property
    ''' <summary>
    ''' NumProcINSS, NumProcIRRF and NumProcFGTS are all Int, with size 0.
    ''' </summary>
    Public Shared ReadOnly Property NumProcINSS_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@NumProcINSS_PDFunc", _
                  System.Data.SqlDbType.Int, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property NumProcIRRF_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@NumProcIRRF_PDFunc", _
                  System.Data.SqlDbType.Int, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property NumProcFGTS_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@NumProcFGTS_PDFunc", _
                  System.Data.SqlDbType.Int, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property VerbaIrrfPlr_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@VerbaIrrfPlr_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property DiasHoras_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@DiasHoras_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  1 _
                )
      End Get
    End Property
    ''' <summary>
    ''' The CodInc widths are not uniform: INSS uses 2, IRRF uses 4 and FGTS uses 2. Copying one
    ''' definition to another would change the width.
    ''' </summary>
    Public Shared ReadOnly Property CodIncINSS_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@CodIncINSS_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  2 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property CodIncIRRF_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@CodIncIRRF_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  4 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property CodIncFGTS_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@CodIncFGTS_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  2 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property ExtensaoDecisao_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@ExtensaoDecisao_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    ''' <summary>
    ''' InicioValidade_PDFunc and TerminoValidade_PDFunc are DateTime with size 0, the same as
    ''' DataCad, DataAlt, DataInicio and DataTermino.
    ''' </summary>
    Public Shared ReadOnly Property InicioValidade_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@InicioValidade_PDFunc", _
                  System.Data.SqlDbType.DateTime, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property TerminoValidade_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@TerminoValidade_PDFunc", _
                  System.Data.SqlDbType.DateTime, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property DiasTrabDescFolha_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@DiasTrabDescFolha_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property DiasTrabDescAdiant_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@DiasTrabDescAdiant_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property DiasTrabDescRescisao_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@DiasTrabDescRescisao_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    ''' <summary>
    ''' CapEstorno_PDFunc is VarChar 30, the same width as Cap_PDFunc.
    ''' </summary>
    Public Shared ReadOnly Property CapEstorno_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@CapEstorno_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  30 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property Observacao_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Observacao_PDFunc", _
                  System.Data.SqlDbType.VarChar, _
                  155 _
                )
      End Get
    End Property
    ''' <summary>
    ''' DataInicio_PDFunc is read unconditionally by GetInfoData, but its parameter is built the
    ''' same way as the guarded DataTermino_PDFunc below.
    ''' </summary>
    Public Shared ReadOnly Property DataInicio_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@DataInicio_PDFunc", _
                  System.Data.SqlDbType.DateTime, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property DataTermino_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@DataTermino_PDFunc", _
                  System.Data.SqlDbType.DateTime, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property Acao_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Acao_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    ''' <summary>
    ''' CodEvento_PDFunc is BigInt. It is the only BigInt parameter besides Num_PDFunc.
    ''' </summary>
    Public Shared ReadOnly Property CodEvento_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@CodEvento_PDFunc", _
                  System.Data.SqlDbType.BigInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property Alocacao_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@Alocacao_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@AlocacaoDiasTrabDesc_PDFunc", _
                  System.Data.SqlDbType.TinyInt, _
                  0 _
                )
      End Get
    End Property
    Public Shared ReadOnly Property TipoHistorico_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@TipoHistorico_PDFunc", _
                  System.Data.SqlDbType.Bit, _
                  0 _
                )
      End Get
    End Property
    ''' <summary>
    ''' IncImp_PDFunc is the last parameter and an Int. It matches the last guarded column in
    ''' GetInfoData.
    ''' </summary>
    Public Shared ReadOnly Property IncImp_PDFunc() As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter( _
                  "@IncImp_PDFunc", _
                  System.Data.SqlDbType.Int, _
                  0 _
                )
      End Get
    End Property

  End Class

  <ComClass()> _
  Partial Public Class HistoricoProvDescFuncColumnNames

    ''' <summary>
    ''' Unlike Parameters, these are instance properties, so a caller needs an object of this
    ''' ComClass. Each property returns its own name as the column string, e.g. "Num_PDFunc". Each
    ''' string must equal the IsColumnNull literal and the parameter name without its "@".
    ''' </summary>
    Public ReadOnly Property Num_PDFunc() As String
      Get
        Return "Num_PDFunc"
      End Get
    End Property
    Public ReadOnly Property CodProvDesc_PDFunc() As String
      Get
        Return "CodProvDesc_PDFunc"
      End Get
    End Property
    Public ReadOnly Property NumCapRH_PDFunc() As String
      Get
        Return "NumCapRH_PDFunc"
      End Get
    End Property
    Public ReadOnly Property CodEmp_PDFunc() As String
      Get
        Return "CodEmp_PDFunc"
      End Get
    End Property
    Public ReadOnly Property Descricao_PDFunc() As String
      Get
        Return "Descricao_PDFunc"
      End Get
    End Property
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
    ''' The string "Porcentual_PDFunc" names the column that the Parameters class binds with
    ''' adDouble, 18, 6.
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
        ' "HoraExtraDSR_PDFunc" names the column bound as a one-character VarChar in Parameters.
        Return "HoraExtraDSR_PDFunc"
      End Get
    End Property

  End Class

End Class
