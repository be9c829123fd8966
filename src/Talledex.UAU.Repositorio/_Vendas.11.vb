' Gives the sales entity two kinds of per-column state: a nested holder class with one Field
' reference for each contract-settings column, and a WhereClause that hands out one WhereParameter
' per column for building filters. Each WhereClause column property first checks its own private
' slot. On a miss it reads the TearOff property, which creates one TearOffWhereParameter owned by
' the clause on first use; it then asks that tear-off for the column and keeps the answer. All
' column properties of one clause therefore share that single tear-off, while each column keeps
' its own cached parameter. No call order is required, because whichever column is read first also
' brings the tear-off into being.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Vendas
  Inherits SqlClientEntity

  Partial Private Class MyFields
    ''' <summary>
    ''' Holders for the contract settings columns such as interest, provisions and corrections.
    ''' Unlike the WhereClause parameters, nothing here is created on demand: each holder stays
    ''' Nothing until its setter is called.
    ''' </summary>
    Private _HistLancJurosCorrecao_ven As Field
    ''' <summary>
    ''' Outside MyFields each of these private holders can be reached only through the property of
    ''' the same name below, so that property is the one place to read or replace a column's Field.
    ''' </summary>
    Private _ZerarCorrecaoNegativa_ven As Field
    Private _JuroAtrasoMensal_ven As Field
    Private _CorrecaoCrescente_ven As Field
    Private _SPEDPisCofins_ven As Field
    Private _CorrecaoAtrasoPerson_ven As Field
    Private _ContratoCEF_ven As Field
    Private _Atividade_ven As Field
    ''' <summary>
    ''' The provision holders come in Curto and Longo pairs for Baixa and Cessao, plus the two Cap
    ''' holders. Each member of a pair is its own field, so setting ValProvisaoCurtoBaixa_ven leaves
    ''' ValProvisaoLongoBaixa_ven as Nothing until it is set too.
    ''' </summary>
    Private _ValProvisaoCurtoBaixa_ven As Field
    Private _ValProvisaoLongoBaixa_ven As Field
    Private _ValProvisaoCurtoCessao_ven As Field
    Private _ValProvisaoLongoCessao_ven As Field
    Private _CapProvisaoCurtoBaixa_ven As Field
    Private _CapProvisaoLongoBaixa_ven As Field
    Private _HistLancBaixaProvisao_ven As Field
    ''' <summary>
    ''' Validador_ven and the holders after it follow the same rule: no holder in this class fills
    ''' another, so a caller that needs several of them set must assign each one.
    ''' </summary>
    Private _Validador_ven As Field
    Private _JurosAnual_ven As Field
    Private _PeriodoMesJuros_ven As Field
    Private _ValPrestServico_ven As Field
    Private _AnteciparCorrecaoProxPer_ven As Field
    Private _RET_ven As Field
    Private _NumRet_ven As Field
    Private _NumCsf_ven As Field
    Private _UtilizarDescUltimaParc_ven As Field

    ''' <summary>
    ''' Plain get and set with no checks. The getter returns whatever was last assigned, Nothing
    ''' included, and every holder property below behaves the same way.
    ''' </summary>
    Public Property [HistLancJurosCorrecao_ven]() As Field
      Get
        ' Nothing is created here, so on a fresh MyFields this returns Nothing. Code that reads a
        ' holder has to handle that case rather than expect an empty Field.
        Return _HistLancJurosCorrecao_ven
      End Get
      Set(ByVal value As Field)
        ' The setter only replaces what the holder keeps. Assigning Nothing clears the holder
        ' again, and the Field it held before is no longer kept here but is not changed.
        _HistLancJurosCorrecao_ven = value
      End Set
    End Property

    Public Property [ZerarCorrecaoNegativa_ven]() As Field
      Get
        Return _ZerarCorrecaoNegativa_ven
      End Get
      Set(ByVal value As Field)
        _ZerarCorrecaoNegativa_ven = value
      End Set
    End Property

    Public Property [JuroAtrasoMensal_ven]() As Field
      Get
        Return _JuroAtrasoMensal_ven
      End Get
      Set(ByVal value As Field)
        _JuroAtrasoMensal_ven = value
      End Set
    End Property

    Public Property [CorrecaoCrescente_ven]() As Field
      Get
        Return _CorrecaoCrescente_ven
      End Get
      Set(ByVal value As Field)
        _CorrecaoCrescente_ven = value
      End Set
    End Property

    Public Property [SPEDPisCofins_ven]() As Field
      Get
        Return _SPEDPisCofins_ven
      End Get
      Set(ByVal value As Field)
        _SPEDPisCofins_ven = value
      End Set
    End Property

    Public Property [CorrecaoAtrasoPerson_ven]() As Field
      Get
        Return _CorrecaoAtrasoPerson_ven
      End Get
      Set(ByVal value As Field)
        _CorrecaoAtrasoPerson_ven = value
      End Set
    End Property

    Public Property [ContratoCEF_ven]() As Field
      Get
        Return _ContratoCEF_ven
      End Get
      Set(ByVal value As Field)
        _ContratoCEF_ven = value
      End Set
    End Property

    Public Property [Atividade_ven]() As Field
      Get
        Return _Atividade_ven
      End Get
      Set(ByVal value As Field)
        _Atividade_ven = value
      End Set
    End Property

    Public Property [ValProvisaoCurtoBaixa_ven]() As Field
      Get
        Return _ValProvisaoCurtoBaixa_ven
      End Get
      Set(ByVal value As Field)
        _ValProvisaoCurtoBaixa_ven = value
      End Set
    End Property

    Public Property [ValProvisaoLongoBaixa_ven]() As Field
      Get
        Return _ValProvisaoLongoBaixa_ven
      End Get
      Set(ByVal value As Field)
        _ValProvisaoLongoBaixa_ven = value
      End Set
    End Property

    Public Property [ValProvisaoCurtoCessao_ven]() As Field
      Get
        Return _ValProvisaoCurtoCessao_ven
      End Get
      Set(ByVal value As Field)
        _ValProvisaoCurtoCessao_ven = value
      End Set
    End Property

    Public Property [ValProvisaoLongoCessao_ven]() As Field
      Get
        Return _ValProvisaoLongoCessao_ven
      End Get
      Set(ByVal value As Field)
        _ValProvisaoLongoCessao_ven = value
      End Set
    End Property

    Public Property [CapProvisaoCurtoBaixa_ven]() As Field
      Get
        Return _CapProvisaoCurtoBaixa_ven
      End Get
      Set(ByVal value As Field)
        _CapProvisaoCurtoBaixa_ven = value
      End Set
    End Property

    Public Property [CapProvisaoLongoBaixa_ven]() As Field
      Get
        Return _CapProvisaoLongoBaixa_ven
      End Get
      Set(ByVal value As Field)
        _CapProvisaoLongoBaixa_ven = value
      End Set
    End Property

    Public Property [HistLancBaixaProvisao_ven]() As Field
      Get
        Return _HistLancBaixaProvisao_ven
      End Get
      Set(ByVal value As Field)
        _HistLancBaixaProvisao_ven = value
      End Set
    End Property

    Public Property [Validador_ven]() As Field
      Get
        Return _Validador_ven
      End Get
      Set(ByVal value As Field)
        _Validador_ven = value
      End Set
    End Property

    Public Property [JurosAnual_ven]() As Field
      Get
        Return _JurosAnual_ven
      End Get
      Set(ByVal value As Field)
        _JurosAnual_ven = value
      End Set
    End Property

    Public Property [PeriodoMesJuros_ven]() As Field
      Get
        Return _PeriodoMesJuros_ven
      End Get
      Set(ByVal value As Field)
        _PeriodoMesJuros_ven = value
      End Set
    End Property

    Public Property [ValPrestServico_ven]() As Field
      Get
        Return _ValPrestServico_ven
      End Get
      Set(ByVal value As Field)
        _ValPrestServico_ven = value
      End Set
    End Property

    Public Property [AnteciparCorrecaoProxPer_ven]() As Field
      Get
        Return _AnteciparCorrecaoProxPer_ven
      End Get
      Set(ByVal value As Field)
        _AnteciparCorrecaoProxPer_ven = value
      End Set
    End Property

    Public Property [RET_ven]() As Field
      Get
        Return _RET_ven
      End Get
      Set(ByVal value As Field)
        _RET_ven = value
      End Set
    End Property

    Public Property [NumRet_ven]() As Field
      Get
        Return _NumRet_ven
      End Get
      Set(ByVal value As Field)
        _NumRet_ven = value
      End Set
    End Property

    Public Property [NumCsf_ven]() As Field
      Get
        Return _NumCsf_ven
      End Get
      Set(ByVal value As Field)
        _NumCsf_ven = value
      End Set
    End Property

    Public Property [UtilizarDescUltimaParc_ven]() As Field
      Get
        Return _UtilizarDescUltimaParc_ven
      End Get
      Set(ByVal value As Field)
        _UtilizarDescUltimaParc_ven = value
      End Set
    End Property
  End Class

  <System.Runtime.InteropServices.ComVisible(False)> _
  Partial Public Class WhereClause

    ''' <summary>
    ''' Binds the clause to one entity. The argument is stored as given and is not checked for
    ''' Nothing here.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
      ' The tear-off is not built here, so a new clause holds only this entity reference. The
      ' first column read, or a direct read of TearOff, is what creates the tear-off.
      Me._entity = entity
    End Sub

    ''' <summary>
    ''' The property is public, so callers may also reach the tear-off directly. A column read that
    ''' way skips this clause's cache slots, whereas the column properties below return their cached
    ''' parameter on every later read.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffWhereParameter
      Get
        ' The tear-off is created on the first read with this clause as its owner, and every
        ' later read returns that same object. All column parameters below are therefore drawn
        ' from one TearOffWhereParameter per clause.
        If _tearOff Is Nothing Then
          ' Me is passed so the tear-off is tied to this clause. Two WhereClause objects built on
          ' the same entity each create their own tear-off and cache their column parameters in
          ' their own slots.
          _tearOff = New TearOffWhereParameter(Me)
        End If

        Return _tearOff
      End Get
    End Property

    #Region "WhereParameter TearOff's"

    ''' <summary>
    ''' _tearOff starts as Nothing and is only filled by the TearOff getter, so code in this class
    ''' reaches it through that property.
    ''' </summary>
    Private _entity As BusinessEntity
    Private _tearOff As TearOffWhereParameter

    ''' <summary>
    ''' The explicit = Nothing matches the default for this reference field. It is the value the
    ''' getter below tests to tell a column not fetched yet from one already cached.
    ''' </summary>
    Private _Empresa_ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Empresa_ven]() As WhereParameter 
      Get 
        ' Cache slot for the Empresa_ven filter. The first read asks the tear-off for the
        ' parameter and keeps it. Later reads return that same parameter, so whatever condition
        ' is set on it stays in effect for the life of this clause. If the tear-off hands back
        ' Nothing, the slot stays empty and the next read asks the tear-off again.
        If Not (_Empresa_ven_W Is Nothing) Then
            Return _Empresa_ven_W
        End If
        ' Read through the TearOff property, not the _tearOff field. The field is still Nothing
        ' until TearOff is first read, so going through the property makes sure the tear-off
        ' exists before the column is asked for.
        _Empresa_ven_W = TearOff.[Empresa_ven]
        ' The value just stored is returned even when it is Nothing, so the caller sees exactly
        ' what the tear-off gave on this read.
        Return _Empresa_ven_W
      End Get
    End Property

    ''' <summary>
    ''' Same cache-on-first-read rule as Empresa_ven. Each column property below keeps its own
    ''' slot, so filters on different columns never share a parameter.
    ''' </summary>
    Private _Obra_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Obra_Ven]() As WhereParameter 
      Get 
        ' Worked trace: on a new clause, reading Empresa_ven creates the tear-off and fills
        ' _Empresa_ven_W. A later read of Obra_Ven finds _Obra_Ven_W empty and goes through
        ' TearOff, which returns the existing tear-off without building another. Only _Obra_Ven_W
        ' is then filled.
        If Not (_Obra_Ven_W Is Nothing) Then
            Return _Obra_Ven_W
        End If
        _Obra_Ven_W = TearOff.[Obra_Ven]
        Return _Obra_Ven_W
      End Get
    End Property

    Private _Num_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Num_Ven]() As WhereParameter 
      Get 
        ' Reading Num_Ven twice in a row makes one tear-off request. The first read stores the
        ' result in the slot, and the second returns at this check without touching TearOff.
        If Not (_Num_Ven_W Is Nothing) Then
            Return _Num_Ven_W
        End If
        _Num_Ven_W = TearOff.[Num_Ven]
        Return _Num_Ven_W
      End Get
    End Property

    Private _Contrato_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Contrato_Ven]() As WhereParameter 
      Get 
        If Not (_Contrato_Ven_W Is Nothing) Then
            Return _Contrato_Ven_W
        End If
        ' WhereParameter is a reference type and is cached here, so two parts of a caller that
        ' each read Contrato_Ven from one clause work on the same parameter object, not on copies.
        _Contrato_Ven_W = TearOff.[Contrato_Ven]
        Return _Contrato_Ven_W
      End Get
    End Property

    Private _Vendedor_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Vendedor_Ven]() As WhereParameter 
      Get 
        If Not (_Vendedor_Ven_W Is Nothing) Then
            Return _Vendedor_Ven_W
        End If
        _Vendedor_Ven_W = TearOff.[Vendedor_Ven]
        Return _Vendedor_Ven_W
      End Get
    End Property

    Private _Cliente_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Cliente_Ven]() As WhereParameter 
      Get 
        If Not (_Cliente_Ven_W Is Nothing) Then
            Return _Cliente_Ven_W
        End If
        _Cliente_Ven_W = TearOff.[Cliente_Ven]
        Return _Cliente_Ven_W
      End Get
    End Property

    Private _ValorTot_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [ValorTot_Ven]() As WhereParameter 
      Get 
        If Not (_ValorTot_Ven_W Is Nothing) Then
            Return _ValorTot_Ven_W
        End If
        ' ValorTot_Ven, Juros_Ven, Multa_Ven and the rest each have their own slot, and reading
        ' one never fills another. A clause on which only ValorTot_Ven was read still has every
        ' other slot at Nothing.
        _ValorTot_Ven_W = TearOff.[ValorTot_Ven]
        Return _ValorTot_Ven_W
      End Get
    End Property

    Private _Juros_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Juros_Ven]() As WhereParameter 
      Get 
        If Not (_Juros_Ven_W Is Nothing) Then
            Return _Juros_Ven_W
        End If
        _Juros_Ven_W = TearOff.[Juros_Ven]
        Return _Juros_Ven_W
      End Get
    End Property

    Private _Multa_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Multa_Ven]() As WhereParameter 
      Get 
        If Not (_Multa_Ven_W Is Nothing) Then
            Return _Multa_Ven_W
        End If
        _Multa_Ven_W = TearOff.[Multa_Ven]
        Return _Multa_Ven_W
      End Get
    End Property

    Private _Desconto_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Desconto_Ven]() As WhereParameter 
      Get 
        If Not (_Desconto_Ven_W Is Nothing) Then
            Return _Desconto_Ven_W
        End If
        ' Once this slot holds a parameter, the clause keeps returning it, so a condition-free
        ' Desconto_Ven parameter cannot be had from this clause. A new WhereClause starts with
        ' empty slots and builds its own tear-off.
        _Desconto_Ven_W = TearOff.[Desconto_Ven]
        Return _Desconto_Ven_W
      End Get
    End Property

    Private _User_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [User_Ven]() As WhereParameter 
      Get 
        If Not (_User_Ven_W Is Nothing) Then
            Return _User_Ven_W
        End If
        _User_Ven_W = TearOff.[User_Ven]
        Return _User_Ven_W
      End Get
    End Property

    Private _IntExt_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [IntExt_Ven]() As WhereParameter 
      Get 
        If Not (_IntExt_Ven_W Is Nothing) Then
            Return _IntExt_Ven_W
        End If
        _IntExt_Ven_W = TearOff.[IntExt_Ven]
        Return _IntExt_Ven_W
      End Get
    End Property

    Private _Data_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Data_Ven]() As WhereParameter 
      Get 
        If Not (_Data_Ven_W Is Nothing) Then
            Return _Data_Ven_W
        End If
        ' Each getter reads TearOff afresh on a miss rather than keeping a local copy, so the
        ' order in which columns are first read does not change which tear-off they come from.
        _Data_Ven_W = TearOff.[Data_Ven]
        Return _Data_Ven_W
      End Get
    End Property

    Private _Status_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Status_Ven]() As WhereParameter 
      Get 
        If Not (_Status_Ven_W Is Nothing) Then
            Return _Status_Ven_W
        End If
        _Status_Ven_W = TearOff.[Status_Ven]
        ' Status_Ven, UserStatus_Ven, StatusEscritura_Ven and StatusCobranca_Ven look alike, but
        ' each reads its own tear-off member into its own slot. A condition set on one status
        ' column does not carry over to the others.
        Return _Status_Ven_W
      End Get
    End Property

    Private _UserStatus_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [UserStatus_Ven]() As WhereParameter 
      Get 
        If Not (_UserStatus_Ven_W Is Nothing) Then
            Return _UserStatus_Ven_W
        End If
        _UserStatus_Ven_W = TearOff.[UserStatus_Ven]
        Return _UserStatus_Ven_W
      End Get
    End Property

    Private _Acrescimo_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Acrescimo_Ven]() As WhereParameter 
      Get 
        If Not (_Acrescimo_Ven_W Is Nothing) Then
            Return _Acrescimo_Ven_W
        End If
        _Acrescimo_Ven_W = TearOff.[Acrescimo_Ven]
        Return _Acrescimo_Ven_W
      End Get
    End Property

    Private _PlanoIndexador_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [PlanoIndexador_Ven]() As WhereParameter 
      Get 
        If Not (_PlanoIndexador_Ven_W Is Nothing) Then
            Return _PlanoIndexador_Ven_W
        End If
        _PlanoIndexador_Ven_W = TearOff.[PlanoIndexador_Ven]
        Return _PlanoIndexador_Ven_W
      End Get
    End Property

    Private _JurContrato_ven_W As WhereParameter = Nothing
    Public ReadOnly Property [JurContrato_ven]() As WhereParameter 
      Get 
        If Not (_JurContrato_ven_W Is Nothing) Then
            Return _JurContrato_ven_W
        End If
        _JurContrato_ven_W = TearOff.[JurContrato_ven]
        Return _JurContrato_ven_W
      End Get
    End Property

    Private _Adiantamento_ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Adiantamento_ven]() As WhereParameter 
      Get 
        If Not (_Adiantamento_ven_W Is Nothing) Then
            Return _Adiantamento_ven_W
        End If
        _Adiantamento_ven_W = TearOff.[Adiantamento_ven]
        Return _Adiantamento_ven_W
      End Get
    End Property

    Private _StatusEscritura_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [StatusEscritura_Ven]() As WhereParameter 
      Get 
        If Not (_StatusEscritura_Ven_W Is Nothing) Then
            Return _StatusEscritura_Ven_W
        End If
        _StatusEscritura_Ven_W = TearOff.[StatusEscritura_Ven]
        Return _StatusEscritura_Ven_W
      End Get
    End Property

    Private _StatusCobranca_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [StatusCobranca_Ven]() As WhereParameter 
      Get 
        If Not (_StatusCobranca_Ven_W Is Nothing) Then
            Return _StatusCobranca_Ven_W
        End If
        _StatusCobranca_Ven_W = TearOff.[StatusCobranca_Ven]
        Return _StatusCobranca_Ven_W
      End Get
    End Property

    Private _VlrCorretagem_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [VlrCorretagem_Ven]() As WhereParameter 
      Get 
        If Not (_VlrCorretagem_Ven_W Is Nothing) Then
            Return _VlrCorretagem_Ven_W
        End If
        ' The property is read-only and the slot is private, so nothing reached through this
        ' getter can empty the slot. Any change to the filter has to be made on the returned
        ' parameter itself.
        _VlrCorretagem_Ven_W = TearOff.[VlrCorretagem_Ven]
        Return _VlrCorretagem_Ven_W
      End Get
    End Property

    Private _VlrLiberarCorretor_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [VlrLiberarCorretor_Ven]() As WhereParameter 
      Get 
        If Not (_VlrLiberarCorretor_Ven_W Is Nothing) Then
            Return _VlrLiberarCorretor_Ven_W
        End If
        _VlrLiberarCorretor_Ven_W = TearOff.[VlrLiberarCorretor_Ven]
        Return _VlrLiberarCorretor_Ven_W
      End Get
    End Property

    Private _ReajusteAnual_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [ReajusteAnual_Ven]() As WhereParameter 
      Get 
        If Not (_ReajusteAnual_Ven_W Is Nothing) Then
            Return _ReajusteAnual_Ven_W
        End If
        _ReajusteAnual_Ven_W = TearOff.[ReajusteAnual_Ven]
        Return _ReajusteAnual_Ven_W
      End Get
    End Property

    Private _GerarResiduo_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [GerarResiduo_Ven]() As WhereParameter 
      Get 
        If Not (_GerarResiduo_Ven_W Is Nothing) Then
            Return _GerarResiduo_Ven_W
        End If
        _GerarResiduo_Ven_W = TearOff.[GerarResiduo_Ven]
        Return _GerarResiduo_Ven_W
      End Get
    End Property

    Private _CarenciaAtraso_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [CarenciaAtraso_Ven]() As WhereParameter 
      Get 
        If Not (_CarenciaAtraso_Ven_W Is Nothing) Then
            Return _CarenciaAtraso_Ven_W
        End If
        _CarenciaAtraso_Ven_W = TearOff.[CarenciaAtraso_Ven]
        Return _CarenciaAtraso_Ven_W
      End Get
    End Property

    Private _RetroagirIdx_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [RetroagirIdx_Ven]() As WhereParameter 
      Get 
        If Not (_RetroagirIdx_Ven_W Is Nothing) Then
            Return _RetroagirIdx_Ven_W
        End If
        _RetroagirIdx_Ven_W = TearOff.[RetroagirIdx_Ven]
        Return _RetroagirIdx_Ven_W
      End Get
    End Property

    Private _DataBaseResiduo_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [DataBaseResiduo_Ven]() As WhereParameter 
      Get 
        If Not (_DataBaseResiduo_Ven_W Is Nothing) Then
            Return _DataBaseResiduo_Ven_W
        End If
        _DataBaseResiduo_Ven_W = TearOff.[DataBaseResiduo_Ven]
        Return _DataBaseResiduo_Ven_W
      End Get
    End Property

    Private _CorrecaoAtr_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [CorrecaoAtr_Ven]() As WhereParameter 
      Get 
        If Not (_CorrecaoAtr_Ven_W Is Nothing) Then
            Return _CorrecaoAtr_Ven_W
        End If
        _CorrecaoAtr_Ven_W = TearOff.[CorrecaoAtr_Ven]
        Return _CorrecaoAtr_Ven_W
      End Get
    End Property

    Private _CorrecaoProRata_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [CorrecaoProRata_Ven]() As WhereParameter 
      Get 
        If Not (_CorrecaoProRata_Ven_W Is Nothing) Then
            Return _CorrecaoProRata_Ven_W
        End If
        _CorrecaoProRata_Ven_W = TearOff.[CorrecaoProRata_Ven]
        Return _CorrecaoProRata_Ven_W
      End Get
    End Property

    Private _Anexos_ven_W As WhereParameter = Nothing
    Public ReadOnly Property [Anexos_ven]() As WhereParameter 
      Get 
        If Not (_Anexos_ven_W Is Nothing) Then
            Return _Anexos_ven_W
        End If
        _Anexos_ven_W = TearOff.[Anexos_ven]
        Return _Anexos_ven_W
      End Get
    End Property

    Private _DataCessao_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [DataCessao_Ven]() As WhereParameter 
      Get 
        If Not (_DataCessao_Ven_W Is Nothing) Then
            Return _DataCessao_Ven_W
        End If
        _DataCessao_Ven_W = TearOff.[DataCessao_Ven]
        Return _DataCessao_Ven_W
      End Get
    End Property

    Private _DataCancel_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [DataCancel_Ven]() As WhereParameter 
      Get 
        If Not (_DataCancel_Ven_W Is Nothing) Then
            Return _DataCancel_Ven_W
        End If
        _DataCancel_Ven_W = TearOff.[DataCancel_Ven]
        Return _DataCancel_Ven_W
      End Get
    End Property

    Private _CodDvg_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [CodDvg_Ven]() As WhereParameter 
      Get 
        If Not (_CodDvg_Ven_W Is Nothing) Then
            Return _CodDvg_Ven_W
        End If
        _CodDvg_Ven_W = TearOff.[CodDvg_Ven]
        Return _CodDvg_Ven_W
      End Get
    End Property

    Private _NumFin_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [NumFin_Ven]() As WhereParameter 
      Get 
        If Not (_NumFin_Ven_W Is Nothing) Then
            Return _NumFin_Ven_W
        End If
        _NumFin_Ven_W = TearOff.[NumFin_Ven]
        Return _NumFin_Ven_W
      End Get
    End Property

    Private _AniversarioContr_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [AniversarioContr_Ven]() As WhereParameter 
      Get 
        If Not (_AniversarioContr_Ven_W Is Nothing) Then
            Return _AniversarioContr_Ven_W
        End If
        _AniversarioContr_Ven_W = TearOff.[AniversarioContr_Ven]
        ' AniversarioContr_Ven and CobrarTaxaBol_Ven close the run of cached getters, and every
        ' getter in that run has the same shape. Adding a column means adding a slot, a check
        ' against Nothing, and a TearOff read with the matching member name.
        Return _AniversarioContr_Ven_W
      End Get
    End Property

    Private _CobrarTaxaBol_Ven_W As WhereParameter = Nothing
    Public ReadOnly Property [CobrarTaxaBol_Ven]() As WhereParameter 
      Get 
        If Not (_CobrarTaxaBol_Ven_W Is Nothing) Then
            Return _CobrarTaxaBol_Ven_W
        End If
        _CobrarTaxaBol_Ven_W = TearOff.[CobrarTaxaBol_Ven]
        Return _CobrarTaxaBol_Ven_W
      End Get
    End Property

    ''' <summary>
    ''' Slots for further columns, named like the cached slots above. Each starts as Nothing,
    ''' which is the value the getter pattern above treats as not yet fetched.
    ''' </summary>
    Private _DataCad_Ven_W As WhereParameter = Nothing
    Private _AlmoxCentral_Ven_W As WhereParameter = Nothing
    Private _ObraFiscal_Ven_W As WhereParameter = Nothing
    Private _TipoVenda_Ven_W As WhereParameter = Nothing
    Private _DiaRepasse_Ven_W As WhereParameter = Nothing
    ''' <summary>
    ''' _ValProvisaoCurto_Ven_W through _CapProvisaoLongo_Ven_W are distinct from the Baixa and
    ''' Cessao slots further down. Similar names do not share storage, so filling one leaves the
    ''' others at Nothing.
    ''' </summary>
    Private _ValProvisaoCurto_Ven_W As WhereParameter = Nothing
    Private _ValProvisaoLongo_Ven_W As WhereParameter = Nothing
    Private _CapProvisaoCurto_Ven_W As WhereParameter = Nothing
    Private _CapProvisaoLongo_Ven_W As WhereParameter = Nothing
    Private _CarenciaAtrasoCorrecao_ven_W As WhereParameter = Nothing
    Private _AntecipaCorrecao_ven_W As WhereParameter = Nothing
    Private _CobrarJurosRecPosChave_ven_W As WhereParameter = Nothing
    ''' <summary>
    ''' The start-date and end-date columns each get their own slot, so a condition kept for one
    ''' never appears in the other.
    ''' </summary>
    Private _DataIniContrato_Ven_W As WhereParameter = Nothing
    Private _DataFimContrato_Ven_W As WhereParameter = Nothing
    Private _TipoFianca_ven_W As WhereParameter = Nothing
    ''' <summary>
    ''' The three numbered text slots are independent fields. The numbers are part of the names
    ''' only, and nothing here indexes the slots as a list.
    ''' </summary>
    Private _Txt1Fianca_ven_W As WhereParameter = Nothing
    Private _Txt2Fianca_ven_W As WhereParameter = Nothing
    Private _Txt3Fianca_ven_W As WhereParameter = Nothing
    Private _DataFianca_ven_W As WhereParameter = Nothing
    Private _ValFianca_ven_W As WhereParameter = Nothing
    Private _NomeSegIncendio_ven_W As WhereParameter = Nothing
    Private _ApoliceSegIncendio_ven_W As WhereParameter = Nothing
    Private _ValSegIncendio_ven_W As WhereParameter = Nothing
    Private _DataVencSegIncendio_ven_W As WhereParameter = Nothing
    Private _MultaFracionada_ven_W As WhereParameter = Nothing
    Private _AntecipaJurosLinear_ven_W As WhereParameter = Nothing
    Private _ValDescontoImposto_ven_W As WhereParameter = Nothing
    Private _PeriodoMesReajuste_ven_W As WhereParameter = Nothing
    Private _HistLanc_ven_W As WhereParameter = Nothing
    Private _HistLancRec_ven_W As WhereParameter = Nothing
    ''' <summary>
    ''' _HistLancJurosCorrecao_ven_W down to _UtilizarDescUltimaParc_ven_W match the MyFields
    ''' holders by name, but they are WhereParameter filter slots, not Field holders. They start as
    ''' Nothing regardless of whether the matching holder has been set.
    ''' </summary>
    Private _HistLancJurosCorrecao_ven_W As WhereParameter = Nothing
    Private _ZerarCorrecaoNegativa_ven_W As WhereParameter = Nothing
    Private _JuroAtrasoMensal_ven_W As WhereParameter = Nothing
    Private _CorrecaoCrescente_ven_W As WhereParameter = Nothing
    Private _SPEDPisCofins_ven_W As WhereParameter = Nothing
    Private _CorrecaoAtrasoPerson_ven_W As WhereParameter = Nothing
    Private _ContratoCEF_ven_W As WhereParameter = Nothing
    Private _Atividade_ven_W As WhereParameter = Nothing
    Private _ValProvisaoCurtoBaixa_ven_W As WhereParameter = Nothing
    Private _ValProvisaoLongoBaixa_ven_W As WhereParameter = Nothing
    Private _ValProvisaoCurtoCessao_ven_W As WhereParameter = Nothing
    Private _ValProvisaoLongoCessao_ven_W As WhereParameter = Nothing
    Private _CapProvisaoCurtoBaixa_ven_W As WhereParameter = Nothing
    Private _CapProvisaoLongoBaixa_ven_W As WhereParameter = Nothing
    Private _HistLancBaixaProvisao_ven_W As WhereParameter = Nothing
    Private _Validador_ven_W As WhereParameter = Nothing
    Private _JurosAnual_ven_W As WhereParameter = Nothing
    Private _PeriodoMesJuros_ven_W As WhereParameter = Nothing
    Private _ValPrestServico_ven_W As WhereParameter = Nothing
    Private _AnteciparCorrecaoProxPer_ven_W As WhereParameter = Nothing
    Private _RET_ven_W As WhereParameter = Nothing
    Private _NumRet_ven_W As WhereParameter = Nothing
    Private _NumCsf_ven_W As WhereParameter = Nothing
    ''' <summary>
    ''' Like every slot in this list, the last one is initialised to Nothing, so a new clause starts
    ''' with no parameter cached for any column.
    ''' </summary>
    Private _UtilizarDescUltimaParc_ven_W As WhereParameter = Nothing

    #End Region	'WhereParameter TearOff's

  End Class

End Class 
