' Holds one record of fifty-one typed values behind overridable properties, and exposes it to COM
' clients through an automatically generated dual interface. Values arrive either one at a time
' through the property setters or all at once through the long constructor, which sends each
' argument through those same setters. Many backing fields are nullable while their properties are
' not, so such a field stays empty only until its setter first runs. Reading one of these
' properties while its field is empty fails. ColumnNames hands out a single lazily created helper
' object per instance, separate from the stored values.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual generates a COM class interface that exposes each public member for both early and late
''' binding. Its layout comes from the class's public members, so adding, removing or reordering
''' them changes the interface that early-bound COM clients were built against.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CalculoInfo : Inherits Info

   'Expansion Table based Properties

#Region "Information Properties"
   '>>> IGNORE_START
   Protected _NumCapRH_Cal As Integer
   ''' <summary>
   ''' Non-nullable Date: until set it holds Date.MinValue, #1/1/0001#, and its property returns
   ''' that rather than failing.
   ''' </summary>
   Protected _DataFolha_Cal As Date
   ''' <summary>
   ''' This field is nullable but NumFunc_Cal exposes it as a plain Integer. The setter always
   ''' stores a present value, so once written the field never becomes empty again through the
   ''' public members.
   ''' </summary>
   Protected _NumFunc_Cal As Integer?
   Protected _QtdeHora_Cal As Double
   Protected _ValProvento_Cal As Double?
   Protected _ValDesconto_Cal As Double?
   Protected _ValLiquido_Cal As Double?
   Protected _ValFgts_Cal As Double?
   Protected _ValTribFgts_Cal As Double?
   Protected _ValTribInss_Cal As Double?
   Protected _ValTribIrrf_Cal As Double?
   Protected _ValTribIrrfF_Cal As Double?
   Protected _ValTribInssF_Cal As Double?
   Protected _ValTribInssD_Cal As Double?
   Protected _ValTribIrrfD_Cal As Double?
   Protected _ValTribFgtsD_Cal As Double?
   ''' <summary>
   ''' String fields start as Nothing. The setters store whatever reference they receive, so
   ''' Nothing, empty strings and padded strings all pass through unchanged.
   ''' </summary>
   Protected _CodSitF_Cal As String
   ''' <summary>
   ''' Byte? holds only 0 to 255. A larger count can't reach this field, because converting it to
   ''' the setter's Byte parameter overflows first.
   ''' </summary>
   Protected _NumCotaSalFam_Cal As Byte?
   Protected _NumFalta_Cal As Double?
   Protected _PorcAliqIrrf_Cal As Double?
   Protected _ValDepIrrf_Cal As Double?
   Protected _ValDespMedIrrf_Cal As Double?
   Protected _QtdeHExtra_Cal As Double
   Protected _ValRemuneracao_Cal As Double?
   Protected _UsrCad_Cal As String
   Protected _DataCad_Cal As Date?
   Protected _Empresa_Cal As Short?
   Protected _Obra_Cal As String
   Protected _ValBruto_Cal As Double?
   Protected _CEIObra_Cal As String
   Protected _QtdeRemuneracao_Cal As Short?
   Protected _PorcAliqInss_Cal As Double?
   Protected _NumProc_Cal As Integer?
   ''' <summary>
   ''' Empty until set, after which it holds True or False. Reading the property while the field is
   ''' empty fails instead of returning False.
   ''' </summary>
   Protected _LancManual_Cal As Boolean?
   Protected _EmpresaProc_Cal As Short?
   Protected _ObraProc_Cal As String
   Protected _DataPgto_Cal As Date?
   Protected _ValProvRemuneracao_Cal As Double?
   Protected _ValDescRemuneracao_Cal As Double?
   Protected _ValFgtsD_Cal As Double?
   Protected _CAP_Cal As String
   Protected _DataPrevistaPgto_Cal As Date
   Protected _ValSalBase_Cal As Double
   Protected _CodCargo_Cal As String
   Protected _CodDep_Cal As String
   ''' <summary>
   ''' Plain Byte, so it reads 0 until set, unlike the nullable Byte fields around it.
   ''' </summary>
   Protected _Reintegrado_Cal As Byte
   Protected _BaseBrutaIRRF_Cal As Double?
   Protected _VlrDedIRRFPensao_Cal As Double?
   Protected _IndicaCalculoIRRF_Cal As Byte?
   Protected _BaseBrutaIRRFDifFerias_Cal As Double?
   Protected _VlrDedIRRFPensaoDifFerias_Cal As Double?
   '>>> IGNORE_END
#End Region

#Region "Column Names Class"

   ''' <summary>
   ''' Cache for the object that ColumnNames returns. It is Nothing until the first call, then kept
   ''' for the life of this instance.
   ''' </summary>
   Private bcz As _Calculo.CalculoColumnNames

   ' '' <summary>
   ' '' Use it to get the column name. 
   ' '' </summary>
   ' '' <returns></returns>
   ' '' <remarks>Example: ColumnNames.<ColumnName></remarks>
   Public Function ColumnNames() As _Calculo.CalculoColumnNames
      ' The first call builds the object, and every later call returns that same instance, so all
      ' callers share one object per CalculoInfo.
      If bcz Is Nothing Then
         bcz = New _Calculo.CalculoColumnNames()
      End If
      ' Never Nothing here, because the branch above fills bcz whenever it is empty.
      Return bcz
   End Function

#End Region


   ''' <summary>
   ''' Leaves every field at its default. Nullable-backed properties cannot be read until set, while
   ''' plain Integer, Double, Byte and Date ones read as 0 or #1/1/0001#. Code that fills an
   ''' instance piecemeal must set each nullable-backed property before anything reads it.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Takes one argument per property, in field declaration order. Every non-string parameter is a
   ''' non-nullable value type, so after this runs no nullable field is empty and every property can
   ''' be read. Arguments are matched by position, so two adjacent Double arguments swapped at a
   ''' call site still compile and store each other's values.
   ''' </summary>
   Public Sub New(ByVal NumCapRH_Cal As Integer, ByVal DataFolha_Cal As Date, ByVal NumFunc_Cal As Integer, ByVal QtdeHora_Cal As Double, ByVal ValProvento_Cal As Double, ByVal ValDesconto_Cal As Double, ByVal ValLiquido_Cal As Double, ByVal ValFgts_Cal As Double, ByVal ValTribFgts_Cal As Double, ByVal ValTribInss_Cal As Double, ByVal ValTribIrrf_Cal As Double, ByVal ValTribIrrfF_Cal As Double, ByVal ValTribInssF_Cal As Double, ByVal ValTribInssD_Cal As Double, ByVal ValTribIrrfD_Cal As Double, ByVal ValTribFgtsD_Cal As Double, ByVal CodSitF_Cal As String, ByVal NumCotaSalFam_Cal As Byte, ByVal NumFalta_Cal As Double, ByVal PorcAliqIrrf_Cal As Double, ByVal ValDepIrrf_Cal As Double, ByVal ValDespMedIrrf_Cal As Double, ByVal QtdeHExtra_Cal As Double, ByVal ValRemuneracao_Cal As Double, ByVal UsrCad_Cal As String, ByVal DataCad_Cal As Date, ByVal Empresa_Cal As Short, ByVal Obra_Cal As String, ByVal ValBruto_Cal As Double, ByVal CEIObra_Cal As String, ByVal QtdeRemuneracao_Cal As Short, ByVal PorcAliqInss_Cal As Double, ByVal NumProc_Cal As Integer, ByVal LancManual_Cal As Boolean, ByVal EmpresaProc_Cal As Short, ByVal ObraProc_Cal As String, ByVal DataPgto_Cal As Date, ByVal ValProvRemuneracao_Cal As Double, ByVal ValDescRemuneracao_Cal As Double, ByVal ValFgtsD_Cal As Double, ByVal CAP_Cal As String, ByVal DataPrevistaPgto_Cal As Date, ByVal ValSalBase_Cal As Double, ByVal CodCargo_Cal As String, ByVal CodDep_Cal As String, ByVal Reintegrado_Cal As Byte, ByVal BaseBrutaIRRF_Cal As Double, ByVal VlrDedIRRFPensao_Cal As Double, ByVal IndicaCalculoIRRF_Cal As Byte, ByVal BaseBrutaIRRFDifFerias_Cal As Double, ByVal VlrDedIRRFPensaoDifFerias_Cal As Double)
      ' Each assignment goes through the Overridable property rather than the field. A subclass
      ' override of that setter therefore runs here, before the subclass's field initializers and
      ' constructor body have run.
      Me.NumCapRH_Cal = NumCapRH_Cal
      Me.DataFolha_Cal = DataFolha_Cal
      Me.NumFunc_Cal = NumFunc_Cal
      Me.QtdeHora_Cal = QtdeHora_Cal
      Me.ValProvento_Cal = ValProvento_Cal
      Me.ValDesconto_Cal = ValDesconto_Cal
      Me.ValLiquido_Cal = ValLiquido_Cal
      Me.ValFgts_Cal = ValFgts_Cal
      Me.ValTribFgts_Cal = ValTribFgts_Cal
      Me.ValTribInss_Cal = ValTribInss_Cal
      Me.ValTribIrrf_Cal = ValTribIrrf_Cal
      Me.ValTribIrrfF_Cal = ValTribIrrfF_Cal
      Me.ValTribInssF_Cal = ValTribInssF_Cal
      Me.ValTribInssD_Cal = ValTribInssD_Cal
      Me.ValTribIrrfD_Cal = ValTribIrrfD_Cal
      Me.ValTribFgtsD_Cal = ValTribFgtsD_Cal
      ' Strings are stored as passed, Nothing included. They are the only arguments that can leave
      ' a field null after construction.
      Me.CodSitF_Cal = CodSitF_Cal
      Me.NumCotaSalFam_Cal = NumCotaSalFam_Cal
      Me.NumFalta_Cal = NumFalta_Cal
      Me.PorcAliqIrrf_Cal = PorcAliqIrrf_Cal
      Me.ValDepIrrf_Cal = ValDepIrrf_Cal
      Me.ValDespMedIrrf_Cal = ValDespMedIrrf_Cal
      Me.QtdeHExtra_Cal = QtdeHExtra_Cal
      Me.ValRemuneracao_Cal = ValRemuneracao_Cal
      Me.UsrCad_Cal = UsrCad_Cal
      Me.DataCad_Cal = DataCad_Cal
      Me.Empresa_Cal = Empresa_Cal
      Me.Obra_Cal = Obra_Cal
      Me.ValBruto_Cal = ValBruto_Cal
      Me.CEIObra_Cal = CEIObra_Cal
      Me.QtdeRemuneracao_Cal = QtdeRemuneracao_Cal
      Me.PorcAliqInss_Cal = PorcAliqInss_Cal
      Me.NumProc_Cal = NumProc_Cal
      Me.LancManual_Cal = LancManual_Cal
      Me.EmpresaProc_Cal = EmpresaProc_Cal
      Me.ObraProc_Cal = ObraProc_Cal
      Me.DataPgto_Cal = DataPgto_Cal
      Me.ValProvRemuneracao_Cal = ValProvRemuneracao_Cal
      Me.ValDescRemuneracao_Cal = ValDescRemuneracao_Cal
      Me.ValFgtsD_Cal = ValFgtsD_Cal
      Me.CAP_Cal = CAP_Cal
      Me.DataPrevistaPgto_Cal = DataPrevistaPgto_Cal
      Me.ValSalBase_Cal = ValSalBase_Cal
      Me.CodCargo_Cal = CodCargo_Cal
      Me.CodDep_Cal = CodDep_Cal
      Me.Reintegrado_Cal = Reintegrado_Cal
      Me.BaseBrutaIRRF_Cal = BaseBrutaIRRF_Cal
      Me.VlrDedIRRFPensao_Cal = VlrDedIRRFPensao_Cal
      Me.IndicaCalculoIRRF_Cal = IndicaCalculoIRRF_Cal
      Me.BaseBrutaIRRFDifFerias_Cal = BaseBrutaIRRFDifFerias_Cal
      Me.VlrDedIRRFPensaoDifFerias_Cal = VlrDedIRRFPensaoDifFerias_Cal
   End Sub

#Region "Information Properties Access"

   ''' <summary>
   ''' Every property below follows one pattern: the getter returns the field and the setter
   ''' overwrites it, with no validation, rounding or notification. A negative amount or an unusual
   ''' date is stored exactly as given.
   ''' </summary>
   Public Overridable Property NumCapRH_Cal() As Integer
      Get
         Return _NumCapRH_Cal
      End Get
      Set(ByVal Value As Integer)
         _NumCapRH_Cal = Value
      End Set
   End Property

   Public Overridable Property DataFolha_Cal() As Date
      Get
         Return _DataFolha_Cal
      End Get
      Set(ByVal Value As Date)
         _DataFolha_Cal = Value
      End Set
   End Property

   Public Overridable Property NumFunc_Cal() As Integer
      Get
         ' The field is Integer? but the property is Integer, so this return is a narrowing
         ' conversion. It throws InvalidOperationException when the field is empty, for example
         ' after New() if NumFunc_Cal was never set.
         Return _NumFunc_Cal
      End Get
      Set(ByVal Value As Integer)
         ' Assigning an Integer to Integer? wraps it as a present value: setting 42 leaves the
         ' field holding 42 with HasValue True.
         _NumFunc_Cal = Value
      End Set
   End Property

   Public Overridable Property QtdeHora_Cal() As Double
      Get
         Return _QtdeHora_Cal
      End Get
      Set(ByVal Value As Double)
         _QtdeHora_Cal = Value
      End Set
   End Property

   Public Overridable Property ValProvento_Cal() As Double
      Get
         ' Same nullable-to-Double read as above. After ValProvento_Cal = 1500.5 this returns
         ' 1500.5, but on an untouched instance it throws instead of returning 0.
         Return _ValProvento_Cal
      End Get
      Set(ByVal Value As Double)
         _ValProvento_Cal = Value
      End Set
   End Property

   Public Overridable Property ValDesconto_Cal() As Double
      Get
         Return _ValDesconto_Cal
      End Get
      Set(ByVal Value As Double)
         _ValDesconto_Cal = Value
      End Set
   End Property

   Public Overridable Property ValLiquido_Cal() As Double
      Get
         ' Stored independently of ValProvento_Cal and ValDesconto_Cal, and nothing here
         ' recomputes it. With 1000 and 200 stored in those two, this still returns whatever was
         ' last set here, not 800.
         Return _ValLiquido_Cal
      End Get
      Set(ByVal Value As Double)
         _ValLiquido_Cal = Value
      End Set
   End Property

   Public Overridable Property ValFgts_Cal() As Double
      Get
         ' Reads like every other Double? property: it fails while empty and otherwise returns the
         ' exact stored Double.
         Return _ValFgts_Cal
      End Get
      Set(ByVal Value As Double)
         _ValFgts_Cal = Value
      End Set
   End Property

   Public Overridable Property ValTribFgts_Cal() As Double
      Get
         Return _ValTribFgts_Cal
      End Get
      Set(ByVal Value As Double)
         _ValTribFgts_Cal = Value
      End Set
   End Property

   Public Overridable Property ValTribInss_Cal() As Double
      Get
         Return _ValTribInss_Cal
      End Get
      Set(ByVal Value As Double)
         _ValTribInss_Cal = Value
      End Set
   End Property

   Public Overridable Property ValTribIrrf_Cal() As Double
      Get
         Return _ValTribIrrf_Cal
      End Get
      Set(ByVal Value As Double)
         _ValTribIrrf_Cal = Value
      End Set
   End Property

   Public Overridable Property ValTribIrrfF_Cal() As Double
      Get
         Return _ValTribIrrfF_Cal
      End Get
      Set(ByVal Value As Double)
         _ValTribIrrfF_Cal = Value
      End Set
   End Property

   Public Overridable Property ValTribInssF_Cal() As Double
      Get
         Return _ValTribInssF_Cal
      End Get
      Set(ByVal Value As Double)
         _ValTribInssF_Cal = Value
      End Set
   End Property

   Public Overridable Property ValTribInssD_Cal() As Double
      Get
         Return _ValTribInssD_Cal
      End Get
      Set(ByVal Value As Double)
         _ValTribInssD_Cal = Value
      End Set
   End Property

   Public Overridable Property ValTribIrrfD_Cal() As Double
      Get
         Return _ValTribIrrfD_Cal
      End Get
      Set(ByVal Value As Double)
         _ValTribIrrfD_Cal = Value
      End Set
   End Property

   Public Overridable Property ValTribFgtsD_Cal() As Double
      Get
         Return _ValTribFgtsD_Cal
      End Get
      Set(ByVal Value As Double)
         _ValTribFgtsD_Cal = Value
      End Set
   End Property

   Public Overridable Property CodSitF_Cal() As String
      Get
         ' Returns the stored reference unchanged, Nothing included. Callers comparing codes must
         ' handle a null result on instances built with New().
         Return _CodSitF_Cal
      End Get
      Set(ByVal Value As String)
         _CodSitF_Cal = Value
      End Set
   End Property

   Public Overridable Property NumCotaSalFam_Cal() As Byte
      Get
         ' An empty Byte? read as Byte throws, like the Double cases; a stored 3 comes back as 3.
         Return _NumCotaSalFam_Cal
      End Get
      Set(ByVal Value As Byte)
         _NumCotaSalFam_Cal = Value
      End Set
   End Property

   Public Overridable Property NumFalta_Cal() As Double
      Get
         Return _NumFalta_Cal
      End Get
      Set(ByVal Value As Double)
         _NumFalta_Cal = Value
      End Set
   End Property

   Public Overridable Property PorcAliqIrrf_Cal() As Double
      Get
         ' The rate is kept exactly as set, with no scaling, so 27.5 and 0.275 are both accepted
         ' and returned unchanged.
         Return _PorcAliqIrrf_Cal
      End Get
      Set(ByVal Value As Double)
         _PorcAliqIrrf_Cal = Value
      End Set
   End Property

   Public Overridable Property ValDepIrrf_Cal() As Double
      Get
         Return _ValDepIrrf_Cal
      End Get
      Set(ByVal Value As Double)
         _ValDepIrrf_Cal = Value
      End Set
   End Property

   Public Overridable Property ValDespMedIrrf_Cal() As Double
      Get
         Return _ValDespMedIrrf_Cal
      End Get
      Set(ByVal Value As Double)
         _ValDespMedIrrf_Cal = Value
      End Set
   End Property

   Public Overridable Property QtdeHExtra_Cal() As Double
      Get
         Return _QtdeHExtra_Cal
      End Get
      Set(ByVal Value As Double)
         _QtdeHExtra_Cal = Value
      End Set
   End Property

   Public Overridable Property ValRemuneracao_Cal() As Double
      Get
         Return _ValRemuneracao_Cal
      End Get
      Set(ByVal Value As Double)
         _ValRemuneracao_Cal = Value
      End Set
   End Property

   Public Overridable Property UsrCad_Cal() As String
      Get
         Return _UsrCad_Cal
      End Get
      Set(ByVal Value As String)
         _UsrCad_Cal = Value
      End Set
   End Property

   Public Overridable Property DataCad_Cal() As Date
      Get
         ' Backed by Date?, so unlike DataFolha_Cal it throws when read before being set, instead
         ' of yielding #1/1/0001#.
         Return _DataCad_Cal
      End Get
      Set(ByVal Value As Date)
         _DataCad_Cal = Value
      End Set
   End Property

   Public Overridable Property Empresa_Cal() As Short
      Get
         Return _Empresa_Cal
      End Get
      Set(ByVal Value As Short)
         _Empresa_Cal = Value
      End Set
   End Property

   Public Overridable Property Obra_Cal() As String
      Get
         Return _Obra_Cal
      End Get
      Set(ByVal Value As String)
         _Obra_Cal = Value
      End Set
   End Property

   Public Overridable Property ValBruto_Cal() As Double
      Get
         Return _ValBruto_Cal
      End Get
      Set(ByVal Value As Double)
         _ValBruto_Cal = Value
      End Set
   End Property

   Public Overridable Property CEIObra_Cal() As String
      Get
         Return _CEIObra_Cal
      End Get
      Set(ByVal Value As String)
         _CEIObra_Cal = Value
      End Set
   End Property

   Public Overridable Property QtdeRemuneracao_Cal() As Short
      Get
         Return _QtdeRemuneracao_Cal
      End Get
      Set(ByVal Value As Short)
         _QtdeRemuneracao_Cal = Value
      End Set
   End Property

   Public Overridable Property PorcAliqInss_Cal() As Double
      Get
         Return _PorcAliqInss_Cal
      End Get
      Set(ByVal Value As Double)
         _PorcAliqInss_Cal = Value
      End Set
   End Property

   Public Overridable Property NumProc_Cal() As Integer
      Get
         ' Integer? read as Integer: empty throws, and a stored 0 returns 0, so an unset value and
         ' zero only differ in whether the read succeeds.
         Return _NumProc_Cal
      End Get
      Set(ByVal Value As Integer)
         _NumProc_Cal = Value
      End Set
   End Property

   Public Overridable Property LancManual_Cal() As Boolean
      Get
         ' An empty Boolean? cannot convert to Boolean, so this getter throws rather than
         ' reporting False for an unset flag.
         Return _LancManual_Cal
      End Get
      Set(ByVal Value As Boolean)
         _LancManual_Cal = Value
      End Set
   End Property

   Public Overridable Property EmpresaProc_Cal() As Short
      Get
         Return _EmpresaProc_Cal
      End Get
      Set(ByVal Value As Short)
         _EmpresaProc_Cal = Value
      End Set
   End Property

   Public Overridable Property ObraProc_Cal() As String
      Get
         Return _ObraProc_Cal
      End Get
      Set(ByVal Value As String)
         _ObraProc_Cal = Value
      End Set
   End Property

   Public Overridable Property DataPgto_Cal() As Date
      Get
         ' This Date? can be observed as unset only through the exception, because the property
         ' has no way to return an empty value.
         Return _DataPgto_Cal
      End Get
      Set(ByVal Value As Date)
         _DataPgto_Cal = Value
      End Set
   End Property

   Public Overridable Property ValProvRemuneracao_Cal() As Double
      Get
         Return _ValProvRemuneracao_Cal
      End Get
      Set(ByVal Value As Double)
         _ValProvRemuneracao_Cal = Value
      End Set
   End Property

   Public Overridable Property ValDescRemuneracao_Cal() As Double
      Get
         Return _ValDescRemuneracao_Cal
      End Get
      Set(ByVal Value As Double)
         _ValDescRemuneracao_Cal = Value
      End Set
   End Property

   Public Overridable Property ValFgtsD_Cal() As Double
      Get
         Return _ValFgtsD_Cal
      End Get
      Set(ByVal Value As Double)
         _ValFgtsD_Cal = Value
      End Set
   End Property

   Public Overridable Property CAP_Cal() As String
      Get
         Return _CAP_Cal
      End Get
      Set(ByVal Value As String)
         _CAP_Cal = Value
      End Set
   End Property

   Public Overridable Property DataPrevistaPgto_Cal() As Date
      Get
         ' Plain Date field, so on a new instance this returns #1/1/0001# rather than failing,
         ' unlike DataPgto_Cal above.
         Return _DataPrevistaPgto_Cal
      End Get
      Set(ByVal Value As Date)
         _DataPrevistaPgto_Cal = Value
      End Set
   End Property

   Public Overridable Property ValSalBase_Cal() As Double
      Get
         ' Non-nullable Double: it reads 0.0 until set, which looks the same as a stored zero.
         Return _ValSalBase_Cal
      End Get
      Set(ByVal Value As Double)
         _ValSalBase_Cal = Value
      End Set
   End Property

   Public Overridable Property CodCargo_Cal() As String
      Get
         Return _CodCargo_Cal
      End Get
      Set(ByVal Value As String)
         _CodCargo_Cal = Value
      End Set
   End Property

   Public Overridable Property CodDep_Cal() As String
      Get
         Return _CodDep_Cal
      End Get
      Set(ByVal Value As String)
         _CodDep_Cal = Value
      End Set
   End Property

   Public Overridable Property Reintegrado_Cal() As Byte
      Get
         ' Plain Byte read, so it never fails and returns 0 on a fresh instance.
         Return _Reintegrado_Cal
      End Get
      Set(ByVal Value As Byte)
         _Reintegrado_Cal = Value
      End Set
   End Property

   Public Overridable Property BaseBrutaIRRF_Cal() As Double
      Get
         Return _BaseBrutaIRRF_Cal
      End Get
      Set(ByVal Value As Double)
         _BaseBrutaIRRF_Cal = Value
      End Set
   End Property

   Public Overridable Property VlrDedIRRFPensao_Cal() As Double
      Get
         Return _VlrDedIRRFPensao_Cal
      End Get
      Set(ByVal Value As Double)
         _VlrDedIRRFPensao_Cal = Value
      End Set
   End Property

   Public Overridable Property IndicaCalculoIRRF_Cal() As Byte
      Get
         ' Byte? read as Byte, so it throws while empty, unlike Reintegrado_Cal above.
         Return _IndicaCalculoIRRF_Cal
      End Get
      Set(ByVal Value As Byte)
         _IndicaCalculoIRRF_Cal = Value
      End Set
   End Property

   Public Overridable Property BaseBrutaIRRFDifFerias_Cal() As Double
      Get
         Return _BaseBrutaIRRFDifFerias_Cal
      End Get
      Set(ByVal Value As Double)
         _BaseBrutaIRRFDifFerias_Cal = Value
      End Set
   End Property

   Public Overridable Property VlrDedIRRFPensaoDifFerias_Cal() As Double
      Get
         ' Last of the fifty-one properties. A new value needs a field, a property, a constructor
         ' parameter and an assignment, and any new public member changes the AutoDual interface
         ' seen by COM clients.
         Return _VlrDedIRRFPensaoDifFerias_Cal
      End Get
      Set(ByVal Value As Double)
         _VlrDedIRRFPensaoDifFerias_Cal = Value
      End Set
   End Property

#End Region

End Class
