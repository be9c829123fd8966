' Holds the values of one _Provisionamento record in a COM-visible object. The parameterless
' constructor leaves every field at its type default. The full constructor takes thirty-one
' arguments and passes each one through its public property, in parameter order. Every property is
' a plain get/set pair over a Protected backing field, with no validation or conversion beyond
' wrapping into Nullable. ValorBaixaMes_Prov and EmpresaProc_Prov are backed by Nullable fields
' and must be assigned before they are read. ColumnNames builds its column-name object on first
' use and keeps it on the instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a dual class interface that lists every public member, so COM
''' clients can bind early or late. Because that interface follows the member order in the class,
''' adding, removing or reordering public members changes what already-compiled COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProvisionamentoInfo
  Inherits Info

 
  ''' <summary>
  ''' Leaves numeric fields at 0, Date fields at Date.MinValue (#1/1/0001#), strings at Nothing and
  ''' both Nullable fields empty. On an instance built this way, ValorBaixaMes_Prov and
  ''' EmpresaProc_Prov throw until their setters have run.
  ''' </summary>
  Public Sub New()
  End Sub


  ''' <summary>
  ''' Assigns through the Overridable properties rather than the fields, so any setter override in a
  ''' derived class runs here, before that class's own constructor body. Each Nullable setter wraps
  ''' its argument, so after this constructor every property can be read. Passing Nothing for a
  ''' value-typed argument stores that type's default: Nothing for ValorBaixaMes_Prov stores 0 as a
  ''' present value, not as empty.
  ''' </summary>
  Public Sub New( _
    ByVal Empresa_Prov As Short, _
    ByVal Obra_Prov As String, _
    ByVal NumCapRH_Prov As Integer, _
    ByVal DataFolha_Prov As Date, _
    ByVal Tipo_Prov As Byte, _
    ByVal QtdeAvos_Prov As Short, _
    ByVal ValorRemuneracao_Prov As Double, _
    ByVal ProvisaoRemuneracaoMes_Prov As Double, _
    ByVal ProvisaoRemuneracaoAcum_Prov As Double, _
    ByVal CAPRemuneracao_Prov As String, _
    ByVal CAPFGTS_Prov As String, _
    ByVal CAPINSS_Prov As String, _
    ByVal ValorFGTSAcum_Prov As Double, _
    ByVal ValorInssAcum_Prov As Double, _
    ByVal ValorFGTSMes_Prov As Double, _
    ByVal ValorInssMes_Prov As Double, _
    ByVal ValorBaixaMes_Prov As Double, _
    ByVal BaseRemuneracao_Prov As Byte, _
    ByVal ValorVerbasFixas_Prov As Double, _
    ByVal ValorMedias_Prov As Double, _
    ByVal ValorSalario_Prov As Double, _
    ByVal DataCad_Prov As Date, _
    ByVal UsrCad_Prov As String, _
    ByVal ValorCalculo_Prov As Double, _
    ByVal ValorCalculoTerco_Prov As Double, _
    ByVal ValorCalculoDobro_Prov As Double, _
    ByVal ValorCalculoDobroTerco_Prov As Double, _
    ByVal Num_Prov As Long, _
    ByVal EmpresaProc_Prov As Short, _
    ByVal ObraProc_Prov As String, _
    ByVal QtdeAvosUmTerco_Prov As Short _
    )
    ' The order of these assignments does not matter, since each setter touches only its own
    ' field.
    Me.Empresa_Prov = Empresa_Prov
    Me.Obra_Prov = Obra_Prov
    Me.NumCapRH_Prov = NumCapRH_Prov
    Me.DataFolha_Prov = DataFolha_Prov
    Me.Tipo_Prov = Tipo_Prov
    Me.QtdeAvos_Prov = QtdeAvos_Prov
    Me.ValorRemuneracao_Prov = ValorRemuneracao_Prov
    Me.ProvisaoRemuneracaoMes_Prov = ProvisaoRemuneracaoMes_Prov
    Me.ProvisaoRemuneracaoAcum_Prov = ProvisaoRemuneracaoAcum_Prov
    Me.CAPRemuneracao_Prov = CAPRemuneracao_Prov
    Me.CAPFGTS_Prov = CAPFGTS_Prov
    Me.CAPINSS_Prov = CAPINSS_Prov
    Me.ValorFGTSAcum_Prov = ValorFGTSAcum_Prov
    Me.ValorInssAcum_Prov = ValorInssAcum_Prov
    Me.ValorFGTSMes_Prov = ValorFGTSMes_Prov
    Me.ValorInssMes_Prov = ValorInssMes_Prov
    Me.ValorBaixaMes_Prov = ValorBaixaMes_Prov
    Me.BaseRemuneracao_Prov = BaseRemuneracao_Prov
    Me.ValorVerbasFixas_Prov = ValorVerbasFixas_Prov
    Me.ValorMedias_Prov = ValorMedias_Prov
    Me.ValorSalario_Prov = ValorSalario_Prov
    Me.DataCad_Prov = DataCad_Prov
    Me.UsrCad_Prov = UsrCad_Prov
    Me.ValorCalculo_Prov = ValorCalculo_Prov
    Me.ValorCalculoTerco_Prov = ValorCalculoTerco_Prov
    Me.ValorCalculoDobro_Prov = ValorCalculoDobro_Prov
    Me.ValorCalculoDobroTerco_Prov = ValorCalculoDobroTerco_Prov
    Me.Num_Prov = Num_Prov
    Me.EmpresaProc_Prov = EmpresaProc_Prov
    Me.ObraProc_Prov = ObraProc_Prov
    Me.QtdeAvosUmTerco_Prov = QtdeAvosUmTerco_Prov
  End Sub

#Region " Propriedades - Exceto primary key(s) "

  ''' <summary>
  ''' Protected, as are all the backing fields in this class, so a derived class can read or write
  ''' the field directly; doing so skips any override of the matching property.
  ''' </summary>
  Protected _Empresa_Prov As Short

  
  Public Overridable Property Empresa_Prov() As Short
    Get
      Return Me._Empresa_Prov
    End Get
    Set(ByVal Value As Short)
      Me._Empresa_Prov = Value
    End Set
  End Property

  Protected _Obra_Prov As String

  
  Public Overridable Property Obra_Prov() As String
    Get
      Return Me._Obra_Prov
    End Get
    Set(ByVal Value As String)
      Me._Obra_Prov = Value
    End Set
  End Property

  Protected _NumCapRH_Prov As Integer

  
  Public Overridable Property NumCapRH_Prov() As Integer
    Get
      Return Me._NumCapRH_Prov
    End Get
    Set(ByVal Value As Integer)
      Me._NumCapRH_Prov = Value
    End Set
  End Property

  ''' <summary>
  ''' A plain Date, so an unset value reads back as Date.MinValue instead of throwing, unlike the
  ''' Nullable-backed members below.
  ''' </summary>
  Protected _DataFolha_Prov As Date

  
  Public Overridable Property DataFolha_Prov() As Date
    Get
      Return Me._DataFolha_Prov
    End Get
    Set(ByVal Value As Date)
      Me._DataFolha_Prov = Value
    End Set
  End Property

  Protected _Tipo_Prov As Byte

  
  Public Overridable Property Tipo_Prov() As Byte
    Get
      Return Me._Tipo_Prov
    End Get
    Set(ByVal Value As Byte)
      Me._Tipo_Prov = Value
    End Set
  End Property

  Protected _QtdeAvos_Prov As Short

  
  Public Overridable Property QtdeAvos_Prov() As Short
    Get
      Return Me._QtdeAvos_Prov
    End Get
    Set(ByVal Value As Short)
      Me._QtdeAvos_Prov = Value
    End Set
  End Property

  Protected _ValorRemuneracao_Prov As Double

  
  Public Overridable Property ValorRemuneracao_Prov() As Double
    Get
      Return Me._ValorRemuneracao_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ValorRemuneracao_Prov = Value
    End Set
  End Property

  Protected _ProvisaoRemuneracaoMes_Prov As Double

  
  Public Overridable Property ProvisaoRemuneracaoMes_Prov() As Double
    Get
      Return Me._ProvisaoRemuneracaoMes_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ProvisaoRemuneracaoMes_Prov = Value
    End Set
  End Property

  Protected _ProvisaoRemuneracaoAcum_Prov As Double

  
  Public Overridable Property ProvisaoRemuneracaoAcum_Prov() As Double
    Get
      Return Me._ProvisaoRemuneracaoAcum_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ProvisaoRemuneracaoAcum_Prov = Value
    End Set
  End Property

  ''' <summary>
  ''' Strings are stored exactly as given, including Nothing or an empty string; no trimming or
  ''' length check happens here.
  ''' </summary>
  Protected _CAPRemuneracao_Prov As String

  
  Public Overridable Property CAPRemuneracao_Prov() As String
    Get
      Return Me._CAPRemuneracao_Prov
    End Get
    Set(ByVal Value As String)
      Me._CAPRemuneracao_Prov = Value
    End Set
  End Property

  Protected _CAPFGTS_Prov As String

  
  Public Overridable Property CAPFGTS_Prov() As String
    Get
      Return Me._CAPFGTS_Prov
    End Get
    Set(ByVal Value As String)
      Me._CAPFGTS_Prov = Value
    End Set
  End Property

  Protected _CAPINSS_Prov As String

  
  Public Overridable Property CAPINSS_Prov() As String
    Get
      Return Me._CAPINSS_Prov
    End Get
    Set(ByVal Value As String)
      Me._CAPINSS_Prov = Value
    End Set
  End Property

  Protected _ValorFGTSAcum_Prov As Double

  
  Public Overridable Property ValorFGTSAcum_Prov() As Double
    Get
      Return Me._ValorFGTSAcum_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ValorFGTSAcum_Prov = Value
    End Set
  End Property

  Protected _ValorInssAcum_Prov As Double

  
  Public Overridable Property ValorInssAcum_Prov() As Double
    Get
      Return Me._ValorInssAcum_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ValorInssAcum_Prov = Value
    End Set
  End Property

  Protected _ValorFGTSMes_Prov As Double

  
  Public Overridable Property ValorFGTSMes_Prov() As Double
    Get
      Return Me._ValorFGTSMes_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ValorFGTSMes_Prov = Value
    End Set
  End Property

  Protected _ValorInssMes_Prov As Double

  
  Public Overridable Property ValorInssMes_Prov() As Double
    Get
      Return Me._ValorInssMes_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ValorInssMes_Prov = Value
    End Set
  End Property

  ''' <summary>
  ''' Empty until the property setter runs. The property exposes a plain Double, so no caller can
  ''' put the field back to empty through it; only code in this class or a derived class that writes
  ''' the field can.
  ''' </summary>
  Protected _ValorBaixaMes_Prov As System.Nullable(Of Double)

  
  Public Overridable Property ValorBaixaMes_Prov() As Double
    Get
      ' Nullable.Value throws InvalidOperationException when the field is empty, for example on an
      ' instance from the parameterless constructor whose setter was never called.
      Return Me._ValorBaixaMes_Prov.Value
    End Get
    Set(ByVal Value As Double)
      ' Always stores a present value, so writing 0 gives HasValue = True with a value of 0, which
      ' is distinct from empty.
      Me._ValorBaixaMes_Prov = New System.Nullable(Of Double)(Value)
    End Set
  End Property

  Protected _BaseRemuneracao_Prov As Byte

  
  Public Overridable Property BaseRemuneracao_Prov() As Byte
    Get
      Return Me._BaseRemuneracao_Prov
    End Get
    Set(ByVal Value As Byte)
      Me._BaseRemuneracao_Prov = Value
    End Set
  End Property

  Protected _ValorVerbasFixas_Prov As Double

  
  Public Overridable Property ValorVerbasFixas_Prov() As Double
    Get
      Return Me._ValorVerbasFixas_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ValorVerbasFixas_Prov = Value
    End Set
  End Property

  Protected _ValorMedias_Prov As Double

  
  Public Overridable Property ValorMedias_Prov() As Double
    Get
      Return Me._ValorMedias_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ValorMedias_Prov = Value
    End Set
  End Property

  Protected _ValorSalario_Prov As Double

  
  Public Overridable Property ValorSalario_Prov() As Double
    Get
      Return Me._ValorSalario_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ValorSalario_Prov = Value
    End Set
  End Property

  ''' <summary>
  ''' Like DataFolha_Prov, an unset value reads as Date.MinValue, not an error.
  ''' </summary>
  Protected _DataCad_Prov As Date

  
  Public Overridable Property DataCad_Prov() As Date
    Get
      Return Me._DataCad_Prov
    End Get
    Set(ByVal Value As Date)
      Me._DataCad_Prov = Value
    End Set
  End Property

  Protected _UsrCad_Prov As String

  
  Public Overridable Property UsrCad_Prov() As String
    Get
      Return Me._UsrCad_Prov
    End Get
    Set(ByVal Value As String)
      Me._UsrCad_Prov = Value
    End Set
  End Property

  Protected _ValorCalculo_Prov As Double

  
  Public Overridable Property ValorCalculo_Prov() As Double
    Get
      Return Me._ValorCalculo_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ValorCalculo_Prov = Value
    End Set
  End Property

  Protected _ValorCalculoTerco_Prov As Double

  
  Public Overridable Property ValorCalculoTerco_Prov() As Double
    Get
      Return Me._ValorCalculoTerco_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ValorCalculoTerco_Prov = Value
    End Set
  End Property

  Protected _ValorCalculoDobro_Prov As Double

  
  Public Overridable Property ValorCalculoDobro_Prov() As Double
    Get
      Return Me._ValorCalculoDobro_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ValorCalculoDobro_Prov = Value
    End Set
  End Property

  Protected _ValorCalculoDobroTerco_Prov As Double

  
  Public Overridable Property ValorCalculoDobroTerco_Prov() As Double
    Get
      Return Me._ValorCalculoDobroTerco_Prov
    End Get
    Set(ByVal Value As Double)
      Me._ValorCalculoDobroTerco_Prov = Value
    End Set
  End Property

  ''' <summary>
  ''' Long is 64-bit, so this field holds a wider range than the Integer NumCapRH_Prov or the Short
  ''' company codes.
  ''' </summary>
  Protected _Num_Prov As Long

  
  Public Overridable Property Num_Prov() As Long
    Get
      Return Me._Num_Prov
    End Get
    Set(ByVal Value As Long)
      Me._Num_Prov = Value
    End Set
  End Property

  ''' <summary>
  ''' Same pattern as _ValorBaixaMes_Prov: empty until assigned, and reading it while empty throws.
  ''' </summary>
  Protected _EmpresaProc_Prov As System.Nullable(Of Short)

  
  Public Overridable Property EmpresaProc_Prov() As Short
    Get
      ' Throws InvalidOperationException if neither the full constructor nor the setter has
      ' assigned the field.
      Return Me._EmpresaProc_Prov.Value
    End Get
    Set(ByVal Value As Short)
      ' Wrapping the value means that 0 is kept as a present value.
      Me._EmpresaProc_Prov = New System.Nullable(Of Short)(Value)
    End Set
  End Property

  Protected _ObraProc_Prov As String

  
  Public Overridable Property ObraProc_Prov() As String
    Get
      Return Me._ObraProc_Prov
    End Get
    Set(ByVal Value As String)
      Me._ObraProc_Prov = Value
    End Set
  End Property

  Protected _QtdeAvosUmTerco_Prov As Short

  
  Public Overridable Property QtdeAvosUmTerco_Prov() As Short
    Get
      Return Me._QtdeAvosUmTerco_Prov
    End Get
    Set(ByVal Value As Short)
      Me._QtdeAvosUmTerco_Prov = Value
    End Set
  End Property

#End Region

  ''' <summary>
  ''' Builds the column-name object only on the first call and caches it in cla. Later calls on the
  ''' same instance return that same object, while each ProvisionamentoInfo instance gets its own.
  ''' </summary>
  Public Function ColumnNames() As _Provisionamento.ProvisionamentoColumnNames
    If cla Is Nothing Then
      cla = New _Provisionamento.ProvisionamentoColumnNames
    End If
    ' In VB, assigning to the function name sets the return value, so the function returns the
    ' cached cla.
    ColumnNames = cla
  End Function

  ''' <summary>
  ''' Nothing until ColumnNames first runs; neither constructor sets it.
  ''' </summary>
  Private cla As _Provisionamento.ProvisionamentoColumnNames
End Class
