' Holds one record's values as typed fields, each read and written through an Overridable property
' whose getter and setter only move the value to or from its field. An object is filled either by
' the parameterless constructor followed by property sets, or by the positional constructor, which
' routes every argument through those same properties. Properties backed by nullable fields unwrap
' with .Value and throw until assigned, while plain-typed ones read their type's default.
' ColumnNames lazily builds one column-name holder per object, and the class is exposed to COM
' through an AutoDual interface.
Option Strict On
Imports System
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual builds a COM dual interface from this class's public members, inherited ones from
''' Info included, in declaration order. Adding, removing or reordering members changes that
''' interface, so early-bound COM callers built against the old layout must be rebuilt.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public class HistoricoProvDescFuncInfo: Inherits Info
   ''' <summary>
   ''' Fields are Protected, so subclasses can read and write them directly, skipping the
   ''' property setters. That is the only way a nullable field here can go back to Nothing once a
   ''' value is stored.
   ''' </summary>
   Protected _Num_PDFunc as  long
   ''' <summary>
   ''' Short holds -32768 to 32767, as does _CodEmp_PDFunc below; under Option Strict On an Integer
   ''' source needs CShort, and CShort(40000) throws OverflowException instead of wrapping.
   ''' </summary>
   Protected _CodProvDesc_PDFunc as  short
   ''' <summary>
   ''' Integer, unlike the two Short codes around it, so copying this value into CodProvDesc_PDFunc
   ''' or CodEmp_PDFunc needs an explicit narrowing conversion that can overflow.
   ''' </summary>
   Protected _NumCapRH_PDFunc as  integer
   Protected _CodEmp_PDFunc as  short
   ''' <summary>
   ''' String fields start as Nothing, not as an empty string, and their getters return Nothing
   ''' rather than throwing; no setter trims, checks length or replaces Nothing.
   ''' </summary>
   Protected _Descricao_PDFunc as  string
   Protected _Tipo_PDFunc as  string
   ''' <summary>
   ''' Byte columns hold 0 to 255. Under Option Strict On an Integer must be converted
   ''' explicitly, and CByte(256) throws OverflowException rather than wrapping.
   ''' </summary>
   Protected _TipoCalculo_PDFunc as  Byte
   Protected _QtdeValor_PDFunc as  string
   ''' <summary>
   ''' Doubles are binary floating point, so a value such as 0.1 is stored only approximately;
   ''' comparing a stored Porcentual_PDFunc or PorcDSR_PDFunc with = against a computed result can
   ''' fail even when the two look equal.
   ''' </summary>
   Protected _Porcentual_PDFunc as  double
   Protected _BaseCalculo_PDFunc as  Byte
   Protected _HoraExtraDSR_PDFunc as  string
   Protected _PorcDSR_PDFunc as  double
   ''' <summary>
   ''' Byte fields like these read 0 on an object from the empty constructor, so 0 is both the
   ''' default and an ordinary stored value and the two cannot be told apart.
   ''' </summary>
   Protected _RAIS_PDFunc as  Byte
   Protected _CategDirf_PDFunc as  Byte
   Protected _Rescisao_PDFunc as  Byte
   Protected _Irrf_PDFunc as  string
   Protected _Inss_PDFunc as  string
   Protected _Fgts_PDFunc as  string
   Protected _DecTerceiro_PDFunc as  Byte
   Protected _Ferias_PDFunc as  Byte
   Protected _PensaoAl_PDFunc as  Byte
   Protected _ContSindical_PDFunc as  Byte
   Protected _BaseAdtoQuinz_PDFunc as  Byte
   Protected _AtInat_PDFunc as  Byte
   Protected _VerbaIrrf_PDFunc as  Byte
   Protected _VerbaDec_PDFunc as  Byte
   Protected _VerbaInss_PDFunc as  Byte
   Protected _Fixo_PDFunc as  Byte
   ''' <summary>
   ''' Like the other Double fields, no setter checks sign or range, so negative values, NaN and
   ''' infinity are stored exactly as given.
   ''' </summary>
   Protected _ValorLimite_PDFunc as  double
   Protected _ValorExterno_PDFunc as  double
   Protected _Instituto_PDFunc as  Byte
   Protected _UsrCad_PDFunc as  string
   ''' <summary>
   ''' Plain DateTime: a record built with the empty constructor reads this as DateTime.MinValue,
   ''' not as missing.
   ''' </summary>
   Protected _DataCad_PDFunc as  dateTime
   ''' <summary>
   ''' Nullable fields (Integer?, DateTime?, Boolean?, Byte?, Long?) start as Nothing and stay so
   ''' until assigned. Their public properties are non-nullable and unwrap with .Value.
   ''' </summary>
   Protected _CodEntidade_PDFunc as  integer?
   ''' <summary>
   ''' A String among the nullable fields: reading Cap_PDFunc on a fresh object returns Nothing,
   ''' while the neighbouring DataAlt_PDFunc throws.
   ''' </summary>
   Protected _Cap_PDFunc as  string
   Protected _UsrAlt_PDFunc as  string
   Protected _DataAlt_PDFunc as  DateTime?
   Protected _Retencao_PDFunc as  Boolean?
   Protected _CodTv_PDFunc as  string
   Protected _CodPesFav_PDFunc as  integer?
   Protected _ChequeNominal_PDFunc as  string
   Protected _DiasTrab_PDFunc as  Boolean?
   Protected _CodEventoRes_PDFunc as  string
   Protected _CodEventoPonto_PDFunc as  string
   ''' <summary>
   ''' Byte? keeps the 0 to 255 range of Byte; for a subclass reading the field directly, HasValue,
   ''' not the number, is what separates a stored 0 from unset.
   ''' </summary>
   Protected _Anexos_PDFunc as  Byte?
   Protected _Salario_PDFunc as  Byte?
   Protected _Natureza_PDFunc as  string
   Protected _NumProcINSS_PDFunc as  integer?
   Protected _NumProcIRRF_PDFunc as  integer?
   Protected _NumProcFGTS_PDFunc as  integer?
   Protected _VerbaIrrfPlr_PDFunc as  Byte?
   Protected _DiasHoras_PDFunc as  string
   Protected _CodIncINSS_PDFunc as  string
   Protected _CodIncIRRF_PDFunc as  string
   Protected _CodIncFGTS_PDFunc as  string
   Protected _ExtensaoDecisao_PDFunc as  Byte?
   ''' <summary>
   ''' Lifted comparisons between two DateTime? values give Nothing when either side is Nothing, and
   ''' an If on that result takes the False branch, so a subclass comparing these fields directly
   ''' gets no exception for a missing date.
   ''' </summary>
   Protected _InicioValidade_PDFunc as  DateTime?
   Protected _TerminoValidade_PDFunc as  DateTime?
   Protected _DiasTrabDescFolha_PDFunc as  Byte?
   Protected _DiasTrabDescAdiant_PDFunc as  Byte?
   Protected _DiasTrabDescRescisao_PDFunc as  Byte?
   Protected _CapEstorno_PDFunc as  string
   Protected _Observacao_PDFunc as  string
   Protected _DataInicio_PDFunc as  dateTime
   Protected _DataTermino_PDFunc as  DateTime?
   ''' <summary>
   ''' A plain Byte between nullable fields, so a record from the empty constructor reads
   ''' Acao_PDFunc as 0 rather than throwing.
   ''' </summary>
   Protected _Acao_PDFunc as  Byte
   Protected _CodEvento_PDFunc as  long?
   Protected _Alocacao_PDFunc as  Byte?
   Protected _AlocacaoDiasTrabDesc_PDFunc as  Byte?
   Protected _TipoHistorico_PDFunc as  boolean
   ''' <summary>
   ''' Integer? like the three NumProc fields; on a fresh object the IncImp_PDFunc getter throws and
   ''' no default number stands in for it.
   ''' </summary>
   Protected _IncImp_PDFunc as  integer?
   ''' <summary>
   ''' Leaves every field at its type default. Each property backed by a nullable field then
   ''' throws InvalidOperationException on read until it is set. This is the only overload that
   ''' can leave a nullable column empty.
   ''' </summary>
   public Sub New
   End Sub

   ''' <summary>
   ''' Every argument is non-nullable, so after this overload all nullable fields hold a value;
   ''' passing 0 for CodEntidade_PDFunc stores 0, not Nothing. The 71 arguments are positional,
   ''' and neighbours often share a type (runs of Byte and of String), so two swapped arguments
   ''' still compile under Option Strict On.
   ''' </summary>
   public Sub New( _
Num_PDFunc as   long, _
CodProvDesc_PDFunc as   short, _
NumCapRH_PDFunc as   integer, _
CodEmp_PDFunc as   short, _
Descricao_PDFunc as   string, _
Tipo_PDFunc as   string, _
TipoCalculo_PDFunc as   Byte, _
QtdeValor_PDFunc as   string, _
Porcentual_PDFunc as   double, _
BaseCalculo_PDFunc as   Byte, _
HoraExtraDSR_PDFunc as   string, _
PorcDSR_PDFunc as   double, _
RAIS_PDFunc as   Byte, _
CategDirf_PDFunc as   Byte, _
Rescisao_PDFunc as   Byte, _
Irrf_PDFunc as   string, _
Inss_PDFunc as   string, _
Fgts_PDFunc as   string, _
DecTerceiro_PDFunc as   Byte, _
Ferias_PDFunc as   Byte, _
PensaoAl_PDFunc as   Byte, _
ContSindical_PDFunc as   Byte, _
BaseAdtoQuinz_PDFunc as   Byte, _
AtInat_PDFunc as   Byte, _
VerbaIrrf_PDFunc as   Byte, _
VerbaDec_PDFunc as   Byte, _
VerbaInss_PDFunc as   Byte, _
Fixo_PDFunc as   Byte, _
ValorLimite_PDFunc as   double, _
ValorExterno_PDFunc as   double, _
Instituto_PDFunc as   Byte, _
UsrCad_PDFunc as   string, _
DataCad_PDFunc as   dateTime, _
CodEntidade_PDFunc as   integer, _
Cap_PDFunc as   string, _
UsrAlt_PDFunc as   string, _
DataAlt_PDFunc as   DateTime, _
Retencao_PDFunc as   Boolean, _
CodTv_PDFunc as   string, _
CodPesFav_PDFunc as   integer, _
ChequeNominal_PDFunc as   string, _
DiasTrab_PDFunc as   Boolean, _
CodEventoRes_PDFunc as   string, _
CodEventoPonto_PDFunc as   string, _
Anexos_PDFunc as   Byte, _
Salario_PDFunc as   Byte, _
Natureza_PDFunc as   string, _
NumProcINSS_PDFunc as   integer, _
NumProcIRRF_PDFunc as   integer, _
NumProcFGTS_PDFunc as   integer, _
VerbaIrrfPlr_PDFunc as   Byte, _
DiasHoras_PDFunc as   string, _
CodIncINSS_PDFunc as   string, _
CodIncIRRF_PDFunc as   string, _
CodIncFGTS_PDFunc as   string, _
ExtensaoDecisao_PDFunc as   Byte, _
InicioValidade_PDFunc as   DateTime, _
TerminoValidade_PDFunc as   DateTime, _
DiasTrabDescFolha_PDFunc as   Byte, _
DiasTrabDescAdiant_PDFunc as   Byte, _
DiasTrabDescRescisao_PDFunc as   Byte, _
CapEstorno_PDFunc as   string, _
Observacao_PDFunc as   string, _
DataInicio_PDFunc as   dateTime, _
DataTermino_PDFunc as   DateTime, _
Acao_PDFunc as   Byte, _
CodEvento_PDFunc as   long, _
Alocacao_PDFunc as   Byte, _
AlocacaoDiasTrabDesc_PDFunc as   Byte, _
TipoHistorico_PDFunc as   boolean, _
IncImp_PDFunc as   integer _
)
' Assignments go through the Overridable properties, so a derived class's overriding setters
' run here, before that class's own field initializers and constructor body.
Me.Num_PDFunc  =  Num_PDFunc
' In this class every setter only stores its argument, so the order of these assignments has no
' effect here; an overriding setter that reads another property would see it not yet assigned, and
' a nullable one would throw.
Me.CodProvDesc_PDFunc  =  CodProvDesc_PDFunc
Me.NumCapRH_PDFunc  =  NumCapRH_PDFunc
Me.CodEmp_PDFunc  =  CodEmp_PDFunc
Me.Descricao_PDFunc  =  Descricao_PDFunc
Me.Tipo_PDFunc  =  Tipo_PDFunc
Me.TipoCalculo_PDFunc  =  TipoCalculo_PDFunc
Me.QtdeValor_PDFunc  =  QtdeValor_PDFunc
Me.Porcentual_PDFunc  =  Porcentual_PDFunc
Me.BaseCalculo_PDFunc  =  BaseCalculo_PDFunc
Me.HoraExtraDSR_PDFunc  =  HoraExtraDSR_PDFunc
Me.PorcDSR_PDFunc  =  PorcDSR_PDFunc
Me.RAIS_PDFunc  =  RAIS_PDFunc
Me.CategDirf_PDFunc  =  CategDirf_PDFunc
Me.Rescisao_PDFunc  =  Rescisao_PDFunc
Me.Irrf_PDFunc  =  Irrf_PDFunc
Me.Inss_PDFunc  =  Inss_PDFunc
Me.Fgts_PDFunc  =  Fgts_PDFunc
Me.DecTerceiro_PDFunc  =  DecTerceiro_PDFunc
Me.Ferias_PDFunc  =  Ferias_PDFunc
Me.PensaoAl_PDFunc  =  PensaoAl_PDFunc
Me.ContSindical_PDFunc  =  ContSindical_PDFunc
Me.BaseAdtoQuinz_PDFunc  =  BaseAdtoQuinz_PDFunc
Me.AtInat_PDFunc  =  AtInat_PDFunc
Me.VerbaIrrf_PDFunc  =  VerbaIrrf_PDFunc
Me.VerbaDec_PDFunc  =  VerbaDec_PDFunc
Me.VerbaInss_PDFunc  =  VerbaInss_PDFunc
Me.Fixo_PDFunc  =  Fixo_PDFunc
Me.ValorLimite_PDFunc  =  ValorLimite_PDFunc
Me.ValorExterno_PDFunc  =  ValorExterno_PDFunc
Me.Instituto_PDFunc  =  Instituto_PDFunc
Me.UsrCad_PDFunc  =  UsrCad_PDFunc
Me.DataCad_PDFunc  =  DataCad_PDFunc
' The Integer argument widens implicitly to Integer?, so afterwards CodEntidade_PDFunc reads back
' the same number, for example 0 reads as 0.
Me.CodEntidade_PDFunc  =  CodEntidade_PDFunc
Me.Cap_PDFunc  =  Cap_PDFunc
Me.UsrAlt_PDFunc  =  UsrAlt_PDFunc
' Nothing passed for a DateTime argument arrives as DateTime.MinValue, so DataAlt_PDFunc then
' reads DateTime.MinValue with HasValue True instead of throwing as an unset field would.
Me.DataAlt_PDFunc  =  DataAlt_PDFunc
' Likewise Nothing passed for a Boolean argument arrives as False, so Retencao_PDFunc and
' DiasTrab_PDFunc read False after this constructor.
Me.Retencao_PDFunc  =  Retencao_PDFunc
Me.CodTv_PDFunc  =  CodTv_PDFunc
Me.CodPesFav_PDFunc  =  CodPesFav_PDFunc
Me.ChequeNominal_PDFunc  =  ChequeNominal_PDFunc
Me.DiasTrab_PDFunc  =  DiasTrab_PDFunc
Me.CodEventoRes_PDFunc  =  CodEventoRes_PDFunc
Me.CodEventoPonto_PDFunc  =  CodEventoPonto_PDFunc
' Byte arguments are already within range when they get here, so no overflow happens inside the
' constructor; any CByte overflow occurs at the caller before the call.
Me.Anexos_PDFunc  =  Anexos_PDFunc
Me.Salario_PDFunc  =  Salario_PDFunc
Me.Natureza_PDFunc  =  Natureza_PDFunc
Me.NumProcINSS_PDFunc  =  NumProcINSS_PDFunc
Me.NumProcIRRF_PDFunc  =  NumProcIRRF_PDFunc
Me.NumProcFGTS_PDFunc  =  NumProcFGTS_PDFunc
Me.VerbaIrrfPlr_PDFunc  =  VerbaIrrfPlr_PDFunc
Me.DiasHoras_PDFunc  =  DiasHoras_PDFunc
Me.CodIncINSS_PDFunc  =  CodIncINSS_PDFunc
Me.CodIncIRRF_PDFunc  =  CodIncIRRF_PDFunc
Me.CodIncFGTS_PDFunc  =  CodIncFGTS_PDFunc
Me.ExtensaoDecisao_PDFunc  =  ExtensaoDecisao_PDFunc
Me.InicioValidade_PDFunc  =  InicioValidade_PDFunc
Me.TerminoValidade_PDFunc  =  TerminoValidade_PDFunc
Me.DiasTrabDescFolha_PDFunc  =  DiasTrabDescFolha_PDFunc
Me.DiasTrabDescAdiant_PDFunc  =  DiasTrabDescAdiant_PDFunc
Me.DiasTrabDescRescisao_PDFunc  =  DiasTrabDescRescisao_PDFunc
Me.CapEstorno_PDFunc  =  CapEstorno_PDFunc
Me.Observacao_PDFunc  =  Observacao_PDFunc
Me.DataInicio_PDFunc  =  DataInicio_PDFunc
Me.DataTermino_PDFunc  =  DataTermino_PDFunc
Me.Acao_PDFunc  =  Acao_PDFunc
Me.CodEvento_PDFunc  =  CodEvento_PDFunc
Me.Alocacao_PDFunc  =  Alocacao_PDFunc
Me.AlocacaoDiasTrabDesc_PDFunc  =  AlocacaoDiasTrabDesc_PDFunc
Me.TipoHistorico_PDFunc  =  TipoHistorico_PDFunc
Me.IncImp_PDFunc  =  IncImp_PDFunc
   End Sub

   ''' <summary>
   ''' Getters over non-nullable fields, like this one, return the field as it is; on a fresh object
   ''' Num_PDFunc reads 0 and does not throw.
   ''' </summary>
   Public Overridable Property Num_PDFunc as Long
      Set 
         _Num_PDFunc = value
      End Set
      Get
         Return _Num_PDFunc
      End Get
   End Property

   ''' <summary>
   ''' Short on both sides; an expression such as CodProvDesc_PDFunc + 1 is Integer, because the
   ''' literal 1 is Integer, so assigning it back needs CShort under Option Strict On.
   ''' </summary>
   Public Overridable Property CodProvDesc_PDFunc as Short
      Set 
         _CodProvDesc_PDFunc = value
      End Set
      Get
         Return _CodProvDesc_PDFunc
      End Get
   End Property

   Public Overridable Property NumCapRH_PDFunc as Integer
      Set 
         _NumCapRH_PDFunc = value
      End Set
      Get
         Return _NumCapRH_PDFunc
      End Get
   End Property

   Public Overridable Property CodEmp_PDFunc as Short
      Set 
         _CodEmp_PDFunc = value
      End Set
      Get
         Return _CodEmp_PDFunc
      End Get
   End Property

   ''' <summary>
   ''' The setter keeps the caller's String reference; .NET strings are immutable, so nothing the
   ''' caller does afterwards can change the stored text.
   ''' </summary>
   Public Overridable Property Descricao_PDFunc as String
      Set 
         _Descricao_PDFunc = value
      End Set
      Get
         Return _Descricao_PDFunc
      End Get
   End Property

   Public Overridable Property Tipo_PDFunc as String
      Set 
         _Tipo_PDFunc = value
      End Set
      Get
         Return _Tipo_PDFunc
      End Get
   End Property

   Public Overridable Property TipoCalculo_PDFunc as Byte
      Set 
         _TipoCalculo_PDFunc = value
      End Set
      Get
         Return _TipoCalculo_PDFunc
      End Get
   End Property

   Public Overridable Property QtdeValor_PDFunc as String
      Set 
         _QtdeValor_PDFunc = value
      End Set
      Get
         Return _QtdeValor_PDFunc
      End Get
   End Property

   ''' <summary>
   ''' Stored exactly as passed: setting 12.5 reads back 12.5, with no scaling between a percentage
   ''' and a fraction in either direction.
   ''' </summary>
   Public Overridable Property Porcentual_PDFunc as Double
      Set 
         _Porcentual_PDFunc = value
      End Set
      Get
         Return _Porcentual_PDFunc
      End Get
   End Property

   Public Overridable Property BaseCalculo_PDFunc as Byte
      Set 
         _BaseCalculo_PDFunc = value
      End Set
      Get
         Return _BaseCalculo_PDFunc
      End Get
   End Property

   Public Overridable Property HoraExtraDSR_PDFunc as String
      Set 
         _HoraExtraDSR_PDFunc = value
      End Set
      Get
         Return _HoraExtraDSR_PDFunc
      End Get
   End Property

   Public Overridable Property PorcDSR_PDFunc as Double
      Set 
         _PorcDSR_PDFunc = value
      End Set
      Get
         Return _PorcDSR_PDFunc
      End Get
   End Property

   Public Overridable Property RAIS_PDFunc as Byte
      Set 
         _RAIS_PDFunc = value
      End Set
      Get
         Return _RAIS_PDFunc
      End Get
   End Property

   Public Overridable Property CategDirf_PDFunc as Byte
      Set 
         _CategDirf_PDFunc = value
      End Set
      Get
         Return _CategDirf_PDFunc
      End Get
   End Property

   Public Overridable Property Rescisao_PDFunc as Byte
      Set 
         _Rescisao_PDFunc = value
      End Set
      Get
         Return _Rescisao_PDFunc
      End Get
   End Property

   ''' <summary>
   ''' Irrf_PDFunc, Inss_PDFunc and Fgts_PDFunc accept any String, Nothing included; none of their
   ''' setters restricts the value to a set of codes or a length.
   ''' </summary>
   Public Overridable Property Irrf_PDFunc as String
      Set 
         _Irrf_PDFunc = value
      End Set
      Get
         Return _Irrf_PDFunc
      End Get
   End Property

   Public Overridable Property Inss_PDFunc as String
      Set 
         _Inss_PDFunc = value
      End Set
      Get
         Return _Inss_PDFunc
      End Get
   End Property

   Public Overridable Property Fgts_PDFunc as String
      Set 
         _Fgts_PDFunc = value
      End Set
      Get
         Return _Fgts_PDFunc
      End Get
   End Property

   Public Overridable Property DecTerceiro_PDFunc as Byte
      Set 
         _DecTerceiro_PDFunc = value
      End Set
      Get
         Return _DecTerceiro_PDFunc
      End Get
   End Property

   Public Overridable Property Ferias_PDFunc as Byte
      Set 
         _Ferias_PDFunc = value
      End Set
      Get
         Return _Ferias_PDFunc
      End Get
   End Property

   Public Overridable Property PensaoAl_PDFunc as Byte
      Set 
         _PensaoAl_PDFunc = value
      End Set
      Get
         Return _PensaoAl_PDFunc
      End Get
   End Property

   Public Overridable Property ContSindical_PDFunc as Byte
      Set 
         _ContSindical_PDFunc = value
      End Set
      Get
         Return _ContSindical_PDFunc
      End Get
   End Property

   Public Overridable Property BaseAdtoQuinz_PDFunc as Byte
      Set 
         _BaseAdtoQuinz_PDFunc = value
      End Set
      Get
         Return _BaseAdtoQuinz_PDFunc
      End Get
   End Property

   Public Overridable Property AtInat_PDFunc as Byte
      Set 
         _AtInat_PDFunc = value
      End Set
      Get
         Return _AtInat_PDFunc
      End Get
   End Property

   ''' <summary>
   ''' Backed by a plain Byte, so it reads 0 when unset, whereas VerbaIrrfPlr_PDFunc, backed by
   ''' Byte?, throws in the same situation.
   ''' </summary>
   Public Overridable Property VerbaIrrf_PDFunc as Byte
      Set 
         _VerbaIrrf_PDFunc = value
      End Set
      Get
         Return _VerbaIrrf_PDFunc
      End Get
   End Property

   Public Overridable Property VerbaDec_PDFunc as Byte
      Set 
         _VerbaDec_PDFunc = value
      End Set
      Get
         Return _VerbaDec_PDFunc
      End Get
   End Property

   Public Overridable Property VerbaInss_PDFunc as Byte
      Set 
         _VerbaInss_PDFunc = value
      End Set
      Get
         Return _VerbaInss_PDFunc
      End Get
   End Property

   Public Overridable Property Fixo_PDFunc as Byte
      Set 
         _Fixo_PDFunc = value
      End Set
      Get
         Return _Fixo_PDFunc
      End Get
   End Property

   Public Overridable Property ValorLimite_PDFunc as Double
      Set 
         _ValorLimite_PDFunc = value
      End Set
      Get
         Return _ValorLimite_PDFunc
      End Get
   End Property

   Public Overridable Property ValorExterno_PDFunc as Double
      Set 
         _ValorExterno_PDFunc = value
      End Set
      Get
         Return _ValorExterno_PDFunc
      End Get
   End Property

   Public Overridable Property Instituto_PDFunc as Byte
      Set 
         _Instituto_PDFunc = value
      End Set
      Get
         Return _Instituto_PDFunc
      End Get
   End Property

   Public Overridable Property UsrCad_PDFunc as String
      Set 
         _UsrCad_PDFunc = value
      End Set
      Get
         Return _UsrCad_PDFunc
      End Get
   End Property

   ''' <summary>
   ''' The setter keeps the DateTime as given, its Kind included; no conversion to local time or UTC
   ''' happens on the way in or out.
   ''' </summary>
   Public Overridable Property DataCad_PDFunc as DateTime
      Set 
         _DataCad_PDFunc = value
      End Set
      Get
         Return _DataCad_PDFunc
      End Get
   End Property

   ''' <summary>
   ''' Setting 0 then reading returns 0: the setter wraps value in Integer?, so after any assignment
   ''' the getter below returns it instead of throwing.
   ''' </summary>
   Public Overridable Property CodEntidade_PDFunc as Integer
      Set 
         _CodEntidade_PDFunc = value
      End Set
      Get
         ' .Value throws InvalidOperationException when the field is Nothing, which happens
         ' when the object came from the empty constructor and this property was never set.
         ' Every getter below that returns .Value behaves the same way.
         Return _CodEntidade_PDFunc.Value
      End Get
   End Property

   Public Overridable Property Cap_PDFunc as String
      Set 
         _Cap_PDFunc = value
      End Set
      Get
         Return _Cap_PDFunc
      End Get
   End Property

   Public Overridable Property UsrAlt_PDFunc as String
      Set 
         _UsrAlt_PDFunc = value
      End Set
      Get
         Return _UsrAlt_PDFunc
      End Get
   End Property

   Public Overridable Property DataAlt_PDFunc as DateTime
      Set 
         _DataAlt_PDFunc = value
      End Set
      Get
         ' Unlike DataCad_PDFunc, which reads as DateTime.MinValue when unset, this getter
         ' throws rather than returning a default.
         Return _DataAlt_PDFunc.Value
      End Get
   End Property

   Public Overridable Property Retencao_PDFunc as Boolean
      Set 
         _Retencao_PDFunc = value
      End Set
      Get
         ' Unset, this throws instead of reading as False; TipoHistorico_PDFunc is plain
         ' Boolean and does read False.
         Return _Retencao_PDFunc.Value
      End Get
   End Property

   Public Overridable Property CodTv_PDFunc as String
      Set 
         _CodTv_PDFunc = value
      End Set
      Get
         Return _CodTv_PDFunc
      End Get
   End Property

   ''' <summary>
   ''' Same shape as CodEntidade_PDFunc: reading throws until this setter or the full constructor
   ''' has assigned it.
   ''' </summary>
   Public Overridable Property CodPesFav_PDFunc as Integer
      Set 
         _CodPesFav_PDFunc = value
      End Set
      Get
         Return _CodPesFav_PDFunc.Value
      End Get
   End Property

   Public Overridable Property ChequeNominal_PDFunc as String
      Set 
         _ChequeNominal_PDFunc = value
      End Set
      Get
         Return _ChequeNominal_PDFunc
      End Get
   End Property

   ''' <summary>
   ''' The Boolean? field has three states (Nothing, True, False), but through this property only
   ''' True and False can be read; the Nothing state surfaces as an exception.
   ''' </summary>
   Public Overridable Property DiasTrab_PDFunc as Boolean
      Set 
         _DiasTrab_PDFunc = value
      End Set
      Get
         Return _DiasTrab_PDFunc.Value
      End Get
   End Property

   Public Overridable Property CodEventoRes_PDFunc as String
      Set 
         _CodEventoRes_PDFunc = value
      End Set
      Get
         Return _CodEventoRes_PDFunc
      End Get
   End Property

   Public Overridable Property CodEventoPonto_PDFunc as String
      Set 
         _CodEventoPonto_PDFunc = value
      End Set
      Get
         Return _CodEventoPonto_PDFunc
      End Get
   End Property

   ''' <summary>
   ''' Anexos_PDFunc and Salario_PDFunc have separate fields, so setting one leaves the other unset,
   ''' and reading the unset one still throws.
   ''' </summary>
   Public Overridable Property Anexos_PDFunc as Byte
      Set 
         _Anexos_PDFunc = value
      End Set
      Get
         Return _Anexos_PDFunc.Value
      End Get
   End Property

   Public Overridable Property Salario_PDFunc as Byte
      Set 
         _Salario_PDFunc = value
      End Set
      Get
         Return _Salario_PDFunc.Value
      End Get
   End Property

   Public Overridable Property Natureza_PDFunc as String
      Set 
         _Natureza_PDFunc = value
      End Set
      Get
         Return _Natureza_PDFunc
      End Get
   End Property

   ''' <summary>
   ''' Once set, a process number of 0 reads back as 0, so 0 does not mark an absent number here;
   ''' only the never-assigned state reads as missing, and it does so by throwing.
   ''' </summary>
   Public Overridable Property NumProcINSS_PDFunc as Integer
      Set 
         _NumProcINSS_PDFunc = value
      End Set
      Get
         Return _NumProcINSS_PDFunc.Value
      End Get
   End Property

   Public Overridable Property NumProcIRRF_PDFunc as Integer
      Set 
         _NumProcIRRF_PDFunc = value
      End Set
      Get
         Return _NumProcIRRF_PDFunc.Value
      End Get
   End Property

   Public Overridable Property NumProcFGTS_PDFunc as Integer
      Set 
         _NumProcFGTS_PDFunc = value
      End Set
      Get
         Return _NumProcFGTS_PDFunc.Value
      End Get
   End Property

   Public Overridable Property VerbaIrrfPlr_PDFunc as Byte
      Set 
         _VerbaIrrfPlr_PDFunc = value
      End Set
      Get
         Return _VerbaIrrfPlr_PDFunc.Value
      End Get
   End Property

   Public Overridable Property DiasHoras_PDFunc as String
      Set 
         _DiasHoras_PDFunc = value
      End Set
      Get
         Return _DiasHoras_PDFunc
      End Get
   End Property

   Public Overridable Property CodIncINSS_PDFunc as String
      Set 
         _CodIncINSS_PDFunc = value
      End Set
      Get
         Return _CodIncINSS_PDFunc
      End Get
   End Property

   Public Overridable Property CodIncIRRF_PDFunc as String
      Set 
         _CodIncIRRF_PDFunc = value
      End Set
      Get
         Return _CodIncIRRF_PDFunc
      End Get
   End Property

   Public Overridable Property CodIncFGTS_PDFunc as String
      Set 
         _CodIncFGTS_PDFunc = value
      End Set
      Get
         Return _CodIncFGTS_PDFunc
      End Get
   End Property

   Public Overridable Property ExtensaoDecisao_PDFunc as Byte
      Set 
         _ExtensaoDecisao_PDFunc = value
      End Set
      Get
         Return _ExtensaoDecisao_PDFunc.Value
      End Get
   End Property

   Public Overridable Property InicioValidade_PDFunc as DateTime
      Set 
         _InicioValidade_PDFunc = value
      End Set
      Get
         ' Throws until set. Neither this nor TerminoValidade_PDFunc compares the two dates, so
         ' they are stored in whatever order they are given.
         Return _InicioValidade_PDFunc.Value
      End Get
   End Property

   ''' <summary>
   ''' Each nullable field is unwrapped by its own .Value, so reading TerminoValidade_PDFunc throws
   ''' on its own when only InicioValidade_PDFunc was set.
   ''' </summary>
   Public Overridable Property TerminoValidade_PDFunc as DateTime
      Set 
         _TerminoValidade_PDFunc = value
      End Set
      Get
         Return _TerminoValidade_PDFunc.Value
      End Get
   End Property

   ''' <summary>
   ''' Each of the three DiasTrabDesc properties wraps its own Byte? field and throws on its own
   ''' until assigned; setting one fills neither of the others.
   ''' </summary>
   Public Overridable Property DiasTrabDescFolha_PDFunc as Byte
      Set 
         _DiasTrabDescFolha_PDFunc = value
      End Set
      Get
         Return _DiasTrabDescFolha_PDFunc.Value
      End Get
   End Property

   Public Overridable Property DiasTrabDescAdiant_PDFunc as Byte
      Set 
         _DiasTrabDescAdiant_PDFunc = value
      End Set
      Get
         Return _DiasTrabDescAdiant_PDFunc.Value
      End Get
   End Property

   Public Overridable Property DiasTrabDescRescisao_PDFunc as Byte
      Set 
         _DiasTrabDescRescisao_PDFunc = value
      End Set
      Get
         Return _DiasTrabDescRescisao_PDFunc.Value
      End Get
   End Property

   Public Overridable Property CapEstorno_PDFunc as String
      Set 
         _CapEstorno_PDFunc = value
      End Set
      Get
         Return _CapEstorno_PDFunc
      End Get
   End Property

   Public Overridable Property Observacao_PDFunc as String
      Set 
         _Observacao_PDFunc = value
      End Set
      Get
         Return _Observacao_PDFunc
      End Get
   End Property

   Public Overridable Property DataInicio_PDFunc as DateTime
      Set 
         _DataInicio_PDFunc = value
      End Set
      Get
         ' Plain DateTime, always readable; DataTermino_PDFunc below throws until it has been
         ' set.
         Return _DataInicio_PDFunc
      End Get
   End Property

   Public Overridable Property DataTermino_PDFunc as DateTime
      Set 
         _DataTermino_PDFunc = value
      End Set
      Get
         Return _DataTermino_PDFunc.Value
      End Get
   End Property

   ''' <summary>
   ''' The setter only stores the Byte; it is never checked against TipoHistorico_PDFunc or any
   ''' other member of this class.
   ''' </summary>
   Public Overridable Property Acao_PDFunc as Byte
      Set 
         _Acao_PDFunc = value
      End Set
      Get
         Return _Acao_PDFunc
      End Get
   End Property

   Public Overridable Property CodEvento_PDFunc as Long
      Set 
         _CodEvento_PDFunc = value
      End Set
      Get
         ' A Long? unwrapped to Long: unset throws, and a stored 0 can't be told apart from a
         ' real code 0 through this property.
         Return _CodEvento_PDFunc.Value
      End Get
   End Property

   Public Overridable Property Alocacao_PDFunc as Byte
      Set 
         _Alocacao_PDFunc = value
      End Set
      Get
         Return _Alocacao_PDFunc.Value
      End Get
   End Property

   Public Overridable Property AlocacaoDiasTrabDesc_PDFunc as Byte
      Set 
         _AlocacaoDiasTrabDesc_PDFunc = value
      End Set
      Get
         Return _AlocacaoDiasTrabDesc_PDFunc.Value
      End Get
   End Property

   ''' <summary>
   ''' Plain Boolean: False is both its default and an ordinary stored value, so a fresh object and
   ''' one explicitly set to False read the same.
   ''' </summary>
   Public Overridable Property TipoHistorico_PDFunc as Boolean
      Set 
         _TipoHistorico_PDFunc = value
      End Set
      Get
         Return _TipoHistorico_PDFunc
      End Get
   End Property

   ''' <summary>
   ''' Integer outside and Integer? inside; a caller cannot ask through this property whether
   ''' IncImp_PDFunc was set, because the getter only returns a number or throws.
   ''' </summary>
   Public Overridable Property IncImp_PDFunc as Integer
      Set 
         _IncImp_PDFunc = value
      End Set
      Get
         Return _IncImp_PDFunc.Value
      End Get
   End Property

    ''' <summary>
    ''' Per instance and Private: each Info object builds its own column-name holder.
    ''' </summary>
    Private _columnNames As _HistoricoProvDescFunc.HistoricoProvDescFuncColumnNames
    ''' <summary>
    ''' A method rather than a property, so COM clients using the AutoDual interface call it as a
    ''' method; repeated calls on one object return the same reference, while two objects get two
    ''' separate holders.
    ''' </summary>
    Public Function ColumnNames() As _HistoricoProvDescFunc.HistoricoProvDescFuncColumnNames
       ' Built on the first call; later calls on the same object return that same instance.
       If _columnNames Is Nothing then
             ' Built with its parameterless constructor, and only here, so at most one holder is
             ' created per object.
             _columnNames = New _HistoricoProvDescFunc.HistoricoProvDescFuncColumnNames
       End If
       ' Not Nothing at this point, because the If above stores a new holder whenever the field
       ' was still empty.
       Return _columnNames
    End Function

End Class
