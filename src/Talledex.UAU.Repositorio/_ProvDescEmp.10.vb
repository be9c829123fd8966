' Adds query-building helpers to the partial entity _ProvDescEmp. Inside WhereClause, each read of
' a TearOffWhereParameter property builds an equality WhereParameter for one column and appends it
' to the owning entity's Query against its QuerySource. AggregateClause stores the entity, creates
' a TearOffAggregateParameter on first use, and keeps one AggregateParameter per column in a
' private slot. The slot is filled from the tear-off the first time its property is read. Where
' properties add a new condition on every read, while aggregate properties return their stored
' object after the first read.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ProvDescEmp
  Inherits SqlClientEntity

  #Region "Where Clause"
  Partial Public Class WhereClause

    Partial Public Class TearOffWhereParameter

      ''' <summary>
      ''' Reading this property builds an equality condition on the DiasTrabDescFolha_PDEmp column,
      ''' bound to the matching Parameters entry, and appends it to the owning entity's query.
      ''' Nothing is cached, so two reads add two conditions; read it once per filter you intend to
      ''' apply.
      ''' </summary>
      Public ReadOnly Property DiasTrabDescFolha_PDEmp() As WhereParameter
        Get
          ' The first argument is the column name the condition targets and must match that column
          ' exactly. Operand.Equal fixes the comparison as equality when the object is built.
          Dim where As WhereParameter = New WhereParameter("DiasTrabDescFolha_PDEmp", Parameters.DiasTrabDescFolha_PDEmp, WhereParameter.Operand.Equal)
          ' The tear-off reaches the entity through its parent clause (_clause._entity). The
          ' condition is registered against the entity's QuerySource, so it applies to whatever
          ' source that query is built on.
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
          ' The condition handed to AddWhereParemeter is also returned, so a single read both
          ' registers the filter and gives it to the caller.
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Same pattern for DiasTrabDescAdiant_PDEmp: each read adds one more equality condition to
      ''' the entity's query and returns it.
      ''' </summary>
      Public ReadOnly Property DiasTrabDescAdiant_PDEmp() As WhereParameter
        Get
          ' The column name string and the Parameters member must name the same field. Pairing one
          ' column's name with another field's parameter would build a condition that mixes the
          ' two.
          Dim where As WhereParameter = New WhereParameter("DiasTrabDescAdiant_PDEmp", Parameters.DiasTrabDescAdiant_PDEmp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Builds and registers an equality condition on DiasTrabDescRescisao_PDEmp. Like its
      ''' siblings, it has side effects on every read, so evaluating it in a debugger watch also
      ''' adds a condition.
      ''' </summary>
      Public ReadOnly Property DiasTrabDescRescisao_PDEmp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("DiasTrabDescRescisao_PDEmp", Parameters.DiasTrabDescRescisao_PDEmp, WhereParameter.Operand.Equal)
          ' Registration happens before the return, so the query already holds the condition even
          ' if the caller discards the result.
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Equality condition on CapEstorno_PDEmp, added to the query on each read through the same
      ''' AddWhereParemeter path as the other tear-off properties.
      ''' </summary>
      Public ReadOnly Property CapEstorno_PDEmp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("CapEstorno_PDEmp", Parameters.CapEstorno_PDEmp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Observacao_PDEmp is compared with Operand.Equal like every property in this tear-off. The
      ''' filter therefore asks for equality on the whole field value, not a partial match.
      ''' </summary>
      Public ReadOnly Property Observacao_PDEmp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("Observacao_PDEmp", Parameters.Observacao_PDEmp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Adds an equality condition on Natureza_PDEmp to the entity's query and returns it.
      ''' </summary>
      Public ReadOnly Property Natureza_PDEmp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("Natureza_PDEmp", Parameters.Natureza_PDEmp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Adds an equality condition on Alocacao_PDEmp. Reading both this and
      ''' AlocacaoDiasTrabDesc_PDEmp adds two separate conditions to the same query.
      ''' </summary>
      Public ReadOnly Property Alocacao_PDEmp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("Alocacao_PDEmp", Parameters.Alocacao_PDEmp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Equality condition on AlocacaoDiasTrabDesc_PDEmp, registered against the entity's
      ''' QuerySource and then returned.
      ''' </summary>
      Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("AlocacaoDiasTrabDesc_PDEmp", Parameters.AlocacaoDiasTrabDesc_PDEmp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Last where property in this tear-off: adds an equality condition on IncImp_PDEmp on every
      ''' read.
      ''' </summary>
      Public ReadOnly Property IncImp_PDEmp() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter("IncImp_PDEmp", Parameters.IncImp_PDEmp, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
          Return where
        End Get
      End Property


    End Class

  End Class
  #End Region	

  #Region "Aggregate Clause"
  <System.Runtime.InteropServices.ComVisible(False)>
  Partial Public Class AggregateClause

    ''' <summary>
    ''' Stores the business entity that this aggregate clause serves. The constructor does not check
    ''' the argument, so Nothing is stored as given.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
      Me._entity = entity
    End Sub

    ''' <summary>
    ''' Set once by the constructor; nothing else in this class assigns it.
    ''' </summary>
    Private _entity As BusinessEntity
    
    ''' <summary>
    ''' Creates the TearOffAggregateParameter on first read and reuses it afterwards. Every cached
    ''' aggregate parameter below therefore comes from this single tear-off instance.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffAggregateParameter
      Get
        If _tearOff Is Nothing Then
            ' Passing Me gives the tear-off a reference back to this clause.
            _tearOff = new TearOffAggregateParameter(Me)
        End If

        Return _tearOff
      End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until TearOff is first read. After that it holds the single tear-off instance
    ''' for this clause.
    ''' </summary>
    Private _tearOff As TearOffAggregateParameter

    ''' <summary>
    ''' On first read, fetches the CodProvDesc_PDEmp aggregate parameter from the tear-off and
    ''' stores it in _CodProvDesc_PDEmp_W. Later reads return that same stored object, unlike the
    ''' where properties, which build a new condition each time.
    ''' </summary>
    public ReadOnly Property CodProvDesc_PDEmp() As AggregateParameter
      Get
        ' Nothing marks an empty slot. If TearOff.CodProvDesc_PDEmp itself returned Nothing, the
        ' slot would stay empty and the tear-off would be asked again on the next read.
        If _CodProvDesc_PDEmp_W Is Nothing Then
          _CodProvDesc_PDEmp_W = TearOff.CodProvDesc_PDEmp
        End If
        Return _CodProvDesc_PDEmp_W
      End Get
    End Property
    ''' <summary>
    ''' Cache slot for CodProvDesc_PDEmp; it starts as Nothing and is filled by the property above.
    ''' </summary>
    Private _CodProvDesc_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' Lazy accessor for CodEmp_PDEmp. The first read goes through TearOff, which may create the
    ''' tear-off itself, so a column property can be the first thing that triggers that creation.
    ''' </summary>
    public ReadOnly Property CodEmp_PDEmp() As AggregateParameter
      Get
        If _CodEmp_PDEmp_W Is Nothing Then
          _CodEmp_PDEmp_W = TearOff.CodEmp_PDEmp
        End If
        Return _CodEmp_PDEmp_W
      End Get
    End Property
    Private _CodEmp_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property Descricao_PDEmp() As AggregateParameter
      Get
        If _Descricao_PDEmp_W Is Nothing Then
          _Descricao_PDEmp_W = TearOff.Descricao_PDEmp
        End If
        Return _Descricao_PDEmp_W
      End Get
    End Property
    Private _Descricao_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property Tipo_PDEmp() As AggregateParameter
      Get
        If _Tipo_PDEmp_W Is Nothing Then
          _Tipo_PDEmp_W = TearOff.Tipo_PDEmp
        End If
        Return _Tipo_PDEmp_W
      End Get
    End Property
    Private _Tipo_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property TipoCalculo_PDEmp() As AggregateParameter
      Get
        If _TipoCalculo_PDEmp_W Is Nothing Then
          _TipoCalculo_PDEmp_W = TearOff.TipoCalculo_PDEmp
        End If
        Return _TipoCalculo_PDEmp_W
      End Get
    End Property
    Private _TipoCalculo_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' QtdeValor_PDEmp follows the same check, fetch and store sequence: one call to the tear-off,
    ''' then the stored object on every later read.
    ''' </summary>
    public ReadOnly Property QtdeValor_PDEmp() As AggregateParameter
      Get
        If _QtdeValor_PDEmp_W Is Nothing Then
          _QtdeValor_PDEmp_W = TearOff.QtdeValor_PDEmp
        End If
        Return _QtdeValor_PDEmp_W
      End Get
    End Property
    Private _QtdeValor_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' Returns the stored Porcentual_PDEmp aggregate parameter, fetching it from the tear-off only
    ''' while the slot is still Nothing.
    ''' </summary>
    public ReadOnly Property Porcentual_PDEmp() As AggregateParameter
      Get
        If _Porcentual_PDEmp_W Is Nothing Then
          _Porcentual_PDEmp_W = TearOff.Porcentual_PDEmp
        End If
        Return _Porcentual_PDEmp_W
      End Get
    End Property
    Private _Porcentual_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property BaseCalculo_PDEmp() As AggregateParameter
      Get
        If _BaseCalculo_PDEmp_W Is Nothing Then
          _BaseCalculo_PDEmp_W = TearOff.BaseCalculo_PDEmp
        End If
        Return _BaseCalculo_PDEmp_W
      End Get
    End Property
    Private _BaseCalculo_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property HoraExtraDSR_PDEmp() As AggregateParameter
      Get
        If _HoraExtraDSR_PDEmp_W Is Nothing Then
          _HoraExtraDSR_PDEmp_W = TearOff.HoraExtraDSR_PDEmp
        End If
        Return _HoraExtraDSR_PDEmp_W
      End Get
    End Property
    Private _HoraExtraDSR_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property PorcDSR_PDEmp() As AggregateParameter
      Get
        If _PorcDSR_PDEmp_W Is Nothing Then
          _PorcDSR_PDEmp_W = TearOff.PorcDSR_PDEmp
        End If
        Return _PorcDSR_PDEmp_W
      End Get
    End Property
    Private _PorcDSR_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' Stored aggregate parameter for RAIS_PDEmp. Because the object is kept, any change a caller
    ''' makes to it is seen by every later reader of this property on the same clause.
    ''' </summary>
    public ReadOnly Property RAIS_PDEmp() As AggregateParameter
      Get
        If _RAIS_PDEmp_W Is Nothing Then
          _RAIS_PDEmp_W = TearOff.RAIS_PDEmp
        End If
        Return _RAIS_PDEmp_W
      End Get
    End Property
    Private _RAIS_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property CategDirf_PDEmp() As AggregateParameter
      Get
        If _CategDirf_PDEmp_W Is Nothing Then
          _CategDirf_PDEmp_W = TearOff.CategDirf_PDEmp
        End If
        Return _CategDirf_PDEmp_W
      End Get
    End Property
    Private _CategDirf_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property Rescisao_PDEmp() As AggregateParameter
      Get
        If _Rescisao_PDEmp_W Is Nothing Then
          _Rescisao_PDEmp_W = TearOff.Rescisao_PDEmp
        End If
        Return _Rescisao_PDEmp_W
      End Get
    End Property
    Private _Rescisao_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property Irrf_PDEmp() As AggregateParameter
      Get
        If _Irrf_PDEmp_W Is Nothing Then
          _Irrf_PDEmp_W = TearOff.Irrf_PDEmp
        End If
        Return _Irrf_PDEmp_W
      End Get
    End Property
    Private _Irrf_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property Inss_PDEmp() As AggregateParameter
      Get
        If _Inss_PDEmp_W Is Nothing Then
          _Inss_PDEmp_W = TearOff.Inss_PDEmp
        End If
        Return _Inss_PDEmp_W
      End Get
    End Property
    Private _Inss_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' Lazy accessor for Fgts_PDEmp. Each property's slot is independent, so reading it never fills
    ''' or clears the slots of other columns.
    ''' </summary>
    public ReadOnly Property Fgts_PDEmp() As AggregateParameter
      Get
        If _Fgts_PDEmp_W Is Nothing Then
          _Fgts_PDEmp_W = TearOff.Fgts_PDEmp
        End If
        Return _Fgts_PDEmp_W
      End Get
    End Property
    Private _Fgts_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property DecTerceiro_PDEmp() As AggregateParameter
      Get
        If _DecTerceiro_PDEmp_W Is Nothing Then
          _DecTerceiro_PDEmp_W = TearOff.DecTerceiro_PDEmp
        End If
        Return _DecTerceiro_PDEmp_W
      End Get
    End Property
    Private _DecTerceiro_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property Ferias_PDEmp() As AggregateParameter
      Get
        If _Ferias_PDEmp_W Is Nothing Then
          _Ferias_PDEmp_W = TearOff.Ferias_PDEmp
        End If
        Return _Ferias_PDEmp_W
      End Get
    End Property
    Private _Ferias_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property PensaoAl_PDEmp() As AggregateParameter
      Get
        If _PensaoAl_PDEmp_W Is Nothing Then
          _PensaoAl_PDEmp_W = TearOff.PensaoAl_PDEmp
        End If
        Return _PensaoAl_PDEmp_W
      End Get
    End Property
    Private _PensaoAl_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property ContSindical_PDEmp() As AggregateParameter
      Get
        If _ContSindical_PDEmp_W Is Nothing Then
          _ContSindical_PDEmp_W = TearOff.ContSindical_PDEmp
        End If
        Return _ContSindical_PDEmp_W
      End Get
    End Property
    Private _ContSindical_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property BaseAdtoQuinz_PDEmp() As AggregateParameter
      Get
        If _BaseAdtoQuinz_PDEmp_W Is Nothing Then
          _BaseAdtoQuinz_PDEmp_W = TearOff.BaseAdtoQuinz_PDEmp
        End If
        Return _BaseAdtoQuinz_PDEmp_W
      End Get
    End Property
    Private _BaseAdtoQuinz_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' Stored aggregate parameter for AtInat_PDEmp, fetched from the tear-off on first read.
    ''' </summary>
    public ReadOnly Property AtInat_PDEmp() As AggregateParameter
      Get
        If _AtInat_PDEmp_W Is Nothing Then
          _AtInat_PDEmp_W = TearOff.AtInat_PDEmp
        End If
        Return _AtInat_PDEmp_W
      End Get
    End Property
    Private _AtInat_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property VerbaIrrf_PDEmp() As AggregateParameter
      Get
        If _VerbaIrrf_PDEmp_W Is Nothing Then
          _VerbaIrrf_PDEmp_W = TearOff.VerbaIrrf_PDEmp
        End If
        Return _VerbaIrrf_PDEmp_W
      End Get
    End Property
    Private _VerbaIrrf_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property VerbaDec_PDEmp() As AggregateParameter
      Get
        If _VerbaDec_PDEmp_W Is Nothing Then
          _VerbaDec_PDEmp_W = TearOff.VerbaDec_PDEmp
        End If
        Return _VerbaDec_PDEmp_W
      End Get
    End Property
    Private _VerbaDec_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property VerbaInss_PDEmp() As AggregateParameter
      Get
        If _VerbaInss_PDEmp_W Is Nothing Then
          _VerbaInss_PDEmp_W = TearOff.VerbaInss_PDEmp
        End If
        Return _VerbaInss_PDEmp_W
      End Get
    End Property
    Private _VerbaInss_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property Fixo_PDEmp() As AggregateParameter
      Get
        If _Fixo_PDEmp_W Is Nothing Then
          _Fixo_PDEmp_W = TearOff.Fixo_PDEmp
        End If
        Return _Fixo_PDEmp_W
      End Get
    End Property
    Private _Fixo_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' ValorLimite_PDEmp uses the same lazy caching; the tear-off is asked for it at most once, as
    ''' long as it returns a non-Nothing value.
    ''' </summary>
    public ReadOnly Property ValorLimite_PDEmp() As AggregateParameter
      Get
        If _ValorLimite_PDEmp_W Is Nothing Then
          _ValorLimite_PDEmp_W = TearOff.ValorLimite_PDEmp
        End If
        Return _ValorLimite_PDEmp_W
      End Get
    End Property
    Private _ValorLimite_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property ValorExterno_PDEmp() As AggregateParameter
      Get
        If _ValorExterno_PDEmp_W Is Nothing Then
          _ValorExterno_PDEmp_W = TearOff.ValorExterno_PDEmp
        End If
        Return _ValorExterno_PDEmp_W
      End Get
    End Property
    Private _ValorExterno_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property Instituto_PDEmp() As AggregateParameter
      Get
        If _Instituto_PDEmp_W Is Nothing Then
          _Instituto_PDEmp_W = TearOff.Instituto_PDEmp
        End If
        Return _Instituto_PDEmp_W
      End Get
    End Property
    Private _Instituto_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' Stored aggregate parameter for UsrCad_PDEmp, fetched from the tear-off on first read.
    ''' </summary>
    public ReadOnly Property UsrCad_PDEmp() As AggregateParameter
      Get
        If _UsrCad_PDEmp_W Is Nothing Then
          _UsrCad_PDEmp_W = TearOff.UsrCad_PDEmp
        End If
        Return _UsrCad_PDEmp_W
      End Get
    End Property
    Private _UsrCad_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property DataCad_PDEmp() As AggregateParameter
      Get
        If _DataCad_PDEmp_W Is Nothing Then
          _DataCad_PDEmp_W = TearOff.DataCad_PDEmp
        End If
        Return _DataCad_PDEmp_W
      End Get
    End Property
    Private _DataCad_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property CodEntidade_PDEmp() As AggregateParameter
      Get
        If _CodEntidade_PDEmp_W Is Nothing Then
          _CodEntidade_PDEmp_W = TearOff.CodEntidade_PDEmp
        End If
        Return _CodEntidade_PDEmp_W
      End Get
    End Property
    Private _CodEntidade_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property Cap_PDEmp() As AggregateParameter
      Get
        If _Cap_PDEmp_W Is Nothing Then
          _Cap_PDEmp_W = TearOff.Cap_PDEmp
        End If
        Return _Cap_PDEmp_W
      End Get
    End Property
    Private _Cap_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property UsrAlt_PDEmp() As AggregateParameter
      Get
        If _UsrAlt_PDEmp_W Is Nothing Then
          _UsrAlt_PDEmp_W = TearOff.UsrAlt_PDEmp
        End If
        Return _UsrAlt_PDEmp_W
      End Get
    End Property
    Private _UsrAlt_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' Lazy accessor for DataAlt_PDEmp, filled from TearOff.DataAlt_PDEmp on first read.
    ''' </summary>
    public ReadOnly Property DataAlt_PDEmp() As AggregateParameter
      Get
        If _DataAlt_PDEmp_W Is Nothing Then
          _DataAlt_PDEmp_W = TearOff.DataAlt_PDEmp
        End If
        Return _DataAlt_PDEmp_W
      End Get
    End Property
    Private _DataAlt_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property Retencao_PDEmp() As AggregateParameter
      Get
        If _Retencao_PDEmp_W Is Nothing Then
          _Retencao_PDEmp_W = TearOff.Retencao_PDEmp
        End If
        Return _Retencao_PDEmp_W
      End Get
    End Property
    Private _Retencao_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property CodTv_PDEmp() As AggregateParameter
      Get
        If _CodTv_PDEmp_W Is Nothing Then
          _CodTv_PDEmp_W = TearOff.CodTv_PDEmp
        End If
        Return _CodTv_PDEmp_W
      End Get
    End Property
    Private _CodTv_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property CodPesFav_PDEmp() As AggregateParameter
      Get
        If _CodPesFav_PDEmp_W Is Nothing Then
          _CodPesFav_PDEmp_W = TearOff.CodPesFav_PDEmp
        End If
        Return _CodPesFav_PDEmp_W
      End Get
    End Property
    Private _CodPesFav_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property ChequeNominal_PDEmp() As AggregateParameter
      Get
        If _ChequeNominal_PDEmp_W Is Nothing Then
          _ChequeNominal_PDEmp_W = TearOff.ChequeNominal_PDEmp
        End If
        Return _ChequeNominal_PDEmp_W
      End Get
    End Property
    Private _ChequeNominal_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' Stored aggregate parameter for DiasTrab_PDEmp, kept for the lifetime of this clause once
    ''' fetched.
    ''' </summary>
    public ReadOnly Property DiasTrab_PDEmp() As AggregateParameter
      Get
        If _DiasTrab_PDEmp_W Is Nothing Then
          _DiasTrab_PDEmp_W = TearOff.DiasTrab_PDEmp
        End If
        Return _DiasTrab_PDEmp_W
      End Get
    End Property
    Private _DiasTrab_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property CodEventoRes_PDEmp() As AggregateParameter
      Get
        If _CodEventoRes_PDEmp_W Is Nothing Then
          _CodEventoRes_PDEmp_W = TearOff.CodEventoRes_PDEmp
        End If
        Return _CodEventoRes_PDEmp_W
      End Get
    End Property
    Private _CodEventoRes_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property CodEventoPonto_PDEmp() As AggregateParameter
      Get
        If _CodEventoPonto_PDEmp_W Is Nothing Then
          _CodEventoPonto_PDEmp_W = TearOff.CodEventoPonto_PDEmp
        End If
        Return _CodEventoPonto_PDEmp_W
      End Get
    End Property
    Private _CodEventoPonto_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property Salario_PDEmp() As AggregateParameter
      Get
        If _Salario_PDEmp_W Is Nothing Then
          _Salario_PDEmp_W = TearOff.Salario_PDEmp
        End If
        Return _Salario_PDEmp_W
      End Get
    End Property
    Private _Salario_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property Anexos_PDEmp() As AggregateParameter
      Get
        If _Anexos_PDEmp_W Is Nothing Then
          _Anexos_PDEmp_W = TearOff.Anexos_PDEmp
        End If
        Return _Anexos_PDEmp_W
      End Get
    End Property
    Private _Anexos_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property NumProcINSS_PDEmp() As AggregateParameter
      Get
        If _NumProcINSS_PDEmp_W Is Nothing Then
          _NumProcINSS_PDEmp_W = TearOff.NumProcINSS_PDEmp
        End If
        Return _NumProcINSS_PDEmp_W
      End Get
    End Property
    Private _NumProcINSS_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property NumProcIRRF_PDEmp() As AggregateParameter
      Get
        If _NumProcIRRF_PDEmp_W Is Nothing Then
          _NumProcIRRF_PDEmp_W = TearOff.NumProcIRRF_PDEmp
        End If
        Return _NumProcIRRF_PDEmp_W
      End Get
    End Property
    Private _NumProcIRRF_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property NumProcFGTS_PDEmp() As AggregateParameter
      Get
        If _NumProcFGTS_PDEmp_W Is Nothing Then
          _NumProcFGTS_PDEmp_W = TearOff.NumProcFGTS_PDEmp
        End If
        Return _NumProcFGTS_PDEmp_W
      End Get
    End Property
    Private _NumProcFGTS_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' Lazy accessor for VerbaIrrfPlr_PDEmp, built the same way as VerbaIrrf_PDEmp but with its own
    ''' slot.
    ''' </summary>
    public ReadOnly Property VerbaIrrfPlr_PDEmp() As AggregateParameter
      Get
        If _VerbaIrrfPlr_PDEmp_W Is Nothing Then
          _VerbaIrrfPlr_PDEmp_W = TearOff.VerbaIrrfPlr_PDEmp
        End If
        Return _VerbaIrrfPlr_PDEmp_W
      End Get
    End Property
    Private _VerbaIrrfPlr_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property DiasHoras_PDEmp() As AggregateParameter
      Get
        If _DiasHoras_PDEmp_W Is Nothing Then
          _DiasHoras_PDEmp_W = TearOff.DiasHoras_PDEmp
        End If
        Return _DiasHoras_PDEmp_W
      End Get
    End Property
    Private _DiasHoras_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property CodIncINSS_PDEmp() As AggregateParameter
      Get
        If _CodIncINSS_PDEmp_W Is Nothing Then
          _CodIncINSS_PDEmp_W = TearOff.CodIncINSS_PDEmp
        End If
        Return _CodIncINSS_PDEmp_W
      End Get
    End Property
    Private _CodIncINSS_PDEmp_W As AggregateParameter = Nothing
    public ReadOnly Property CodIncIRRF_PDEmp() As AggregateParameter
      Get
        If _CodIncIRRF_PDEmp_W Is Nothing Then
          _CodIncIRRF_PDEmp_W = TearOff.CodIncIRRF_PDEmp
        End If
        Return _CodIncIRRF_PDEmp_W
      End Get
    End Property
    Private _CodIncIRRF_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' CodIncFGTS_PDEmp is the last column in this class given a property over its slot. It is
    ''' filled from the tear-off on first read like the others.
    ''' </summary>
    public ReadOnly Property CodIncFGTS_PDEmp() As AggregateParameter
      Get
        If _CodIncFGTS_PDEmp_W Is Nothing Then
          _CodIncFGTS_PDEmp_W = TearOff.CodIncFGTS_PDEmp
        End If
        Return _CodIncFGTS_PDEmp_W
      End Get
    End Property
    Private _CodIncFGTS_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' These slots use the same naming and Nothing initialisation as the cache fields above. Their
    ''' columns match those exposed as where conditions earlier in this file.
    ''' </summary>
    Private _ExtensaoDecisao_PDEmp_W As AggregateParameter = Nothing
    Private _InicioValidade_PDEmp_W As AggregateParameter = Nothing
    Private _TerminoValidade_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' From here the slots follow the columns of the where tear-off in the same order, from
    ''' DiasTrabDescFolha_PDEmp to IncImp_PDEmp.
    ''' </summary>
    Private _DiasTrabDescFolha_PDEmp_W As AggregateParameter = Nothing
    Private _DiasTrabDescAdiant_PDEmp_W As AggregateParameter = Nothing
    Private _DiasTrabDescRescisao_PDEmp_W As AggregateParameter = Nothing
    Private _CapEstorno_PDEmp_W As AggregateParameter = Nothing
    Private _Observacao_PDEmp_W As AggregateParameter = Nothing
    Private _Natureza_PDEmp_W As AggregateParameter = Nothing
    Private _Alocacao_PDEmp_W As AggregateParameter = Nothing
    Private _AlocacaoDiasTrabDesc_PDEmp_W As AggregateParameter = Nothing
    ''' <summary>
    ''' The last slot, for IncImp_PDEmp, starts as Nothing like every other slot in this clause.
    ''' </summary>
    Private _IncImp_PDEmp_W As AggregateParameter = Nothing

  End Class
  #End Region	

End Class
