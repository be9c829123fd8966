' Stores the values of several related records as COM-visible data objects, one class per record
' kind, each inheriting Info and keeping one private field per value behind an Overridable
' property with a plain get and set. An object is filled either value by value after the
' parameterless constructor, or all at once by the full constructor, which routes each argument
' through its property setter. Some values live in Nullable fields behind non-nullable properties,
' so those properties must be assigned before they are read. Each class also caches one
' column-names object, built on the first ColumnNames call and returned by every later call on the
' same instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so COM clients can
''' bind early or late; its method layout follows the declaration order of the members, so
''' reordering, inserting or removing properties changes the interface that compiled COM clients
''' were built against.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AmbienteTrabalhoInfo
    Inherits Info

    ''' <summary>
    ''' Leaves every field at its default: strings Nothing, numbers 0, plain DateTime fields
    ''' DateTime.MinValue and Nullable fields empty; callers then set values through the properties.
    ''' </summary>
    Public Sub New()	
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Assigns each argument through its property rather than its field, so a subclass that
    ''' overrides a setter sees these assignments, before that subclass's own constructor body runs.
    ''' TerminoValidade_AmbTr and EmpresaTerc_AmbTr arrive as plain DateTime and Short, so after
    ''' this constructor their Nullable fields always hold a value, even DateTime.MinValue or 0;
    ''' this constructor cannot record them as absent.
    ''' </summary>
    Public Sub New(ByVal Codigo_AmbTr As String, ByVal EmpObr_AmbTr As Short, ByVal CodObr_AmbTr As String, ByVal Descricao_AmbTr As String, ByVal TipoLocal_AmbTr As Byte, ByVal UsrAlt_AmbTr As String, ByVal DataAlt_AmbTr As DateTime, ByVal InicioValidade_AmbTr As DateTime, ByVal TerminoValidade_AmbTr As DateTime, ByVal EmpresaTerc_AmbTr As Short, ByVal ObraTerc_AmbTr As String)	
        MyBase.New
        Me.Codigo_AmbTr = Codigo_AmbTr
        Me.EmpObr_AmbTr = EmpObr_AmbTr
        Me.CodObr_AmbTr = CodObr_AmbTr
        Me.Descricao_AmbTr = Descricao_AmbTr
        Me.TipoLocal_AmbTr = TipoLocal_AmbTr
        Me.UsrAlt_AmbTr = UsrAlt_AmbTr
        Me.DataAlt_AmbTr = DataAlt_AmbTr
        Me.InicioValidade_AmbTr = InicioValidade_AmbTr
        Me.TerminoValidade_AmbTr = TerminoValidade_AmbTr
        Me.EmpresaTerc_AmbTr = EmpresaTerc_AmbTr
        Me.ObraTerc_AmbTr = ObraTerc_AmbTr
    End Sub
    

    Private _Codigo_AmbTr As String
    
    Private _EmpObr_AmbTr As Short
    
    Private _CodObr_AmbTr As String
    
    Private _Descricao_AmbTr As String
    
    Private _TipoLocal_AmbTr As Byte
    
    Private _UsrAlt_AmbTr As String
    
    ''' <summary>
    ''' A plain DateTime, unlike the validity end date: when never assigned it reads as
    ''' DateTime.MinValue rather than throwing.
    ''' </summary>
    Private _DataAlt_AmbTr As DateTime
    
    Private _InicioValidade_AmbTr As DateTime
    
    ''' <summary>
    ''' Stored as Nullable although the property is a plain DateTime: it stays empty until the
    ''' setter or the full constructor assigns it, and the setter's implicit widening from DateTime
    ''' always makes HasValue true.
    ''' </summary>
    Private _TerminoValidade_AmbTr As Nullable(Of DateTime)
    
    ''' <summary>
    ''' Same Nullable pattern as the end date: empty on a parameterless instance, non-empty after
    ''' any assignment, including 0.
    ''' </summary>
    Private _EmpresaTerc_AmbTr As Nullable(Of Short)
    
    Private _ObraTerc_AmbTr As String
    
    Public Overridable Property Codigo_AmbTr() As String
        Get
            Return _Codigo_AmbTr
        End Get
        Set
            _Codigo_AmbTr = value
        End Set
    End Property
    
    ''' <summary>
    ''' Short, so only -32768 to 32767 fit; EmpresaTerc_AmbTr uses the same type.
    ''' </summary>
    Public Overridable Property EmpObr_AmbTr() As Short
        Get
            Return _EmpObr_AmbTr
        End Get
        Set
            _EmpObr_AmbTr = value
        End Set
    End Property
    
    Public Overridable Property CodObr_AmbTr() As String
        Get
            Return _CodObr_AmbTr
        End Get
        Set
            _CodObr_AmbTr = value
        End Set
    End Property
    
    Public Overridable Property Descricao_AmbTr() As String
        Get
            Return _Descricao_AmbTr
        End Get
        Set
            _Descricao_AmbTr = value
        End Set
    End Property
    
    Public Overridable Property TipoLocal_AmbTr() As Byte
        Get
            Return _TipoLocal_AmbTr
        End Get
        Set
            _TipoLocal_AmbTr = value
        End Set
    End Property
    
    Public Overridable Property UsrAlt_AmbTr() As String
        Get
            Return _UsrAlt_AmbTr
        End Get
        Set
            _UsrAlt_AmbTr = value
        End Set
    End Property
    
    Public Overridable Property DataAlt_AmbTr() As DateTime
        Get
            Return _DataAlt_AmbTr
        End Get
        Set
            _DataAlt_AmbTr = value
        End Set
    End Property
    
    Public Overridable Property InicioValidade_AmbTr() As DateTime
        Get
            Return _InicioValidade_AmbTr
        End Get
        Set
            _InicioValidade_AmbTr = value
        End Set
    End Property
    
    Public Overridable Property TerminoValidade_AmbTr() As DateTime
        Get
            ' Nullable(Of T).Value throws InvalidOperationException when the field is empty, so
            ' New AmbienteTrabalhoInfo().TerminoValidade_AmbTr throws, while after assigning a
            ' date the getter returns that date.
            Return _TerminoValidade_AmbTr.Value
        End Get
        Set
            _TerminoValidade_AmbTr = value
        End Set
    End Property
    
    Public Overridable Property EmpresaTerc_AmbTr() As Short
        Get
            ' Same rule as the end date: reading before assignment throws
            ' InvalidOperationException, and an assigned 0 counts as a value, so 0 is returned
            ' rather than an empty result.
            Return _EmpresaTerc_AmbTr.Value
        End Get
        Set
            _EmpresaTerc_AmbTr = value
        End Set
    End Property
    
    Public Overridable Property ObraTerc_AmbTr() As String
        Get
            Return _ObraTerc_AmbTr
        End Get
        Set
            _ObraTerc_AmbTr = value
        End Set
    End Property
    
    ''' <summary>
    ''' Cached column-names object, Nothing until ColumnNames is first called; each instance has its
    ''' own, none is shared between instances.
    ''' </summary>
    Private _ColumnNames As _AmbienteTrabalho.AmbienteTrabalhoColumnNames
    
    Public Function ColumnNames() As _AmbienteTrabalho.AmbienteTrabalhoColumnNames
        ' Lazy creation: the first call builds the object and later calls on the same instance
        ' return that same reference.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _AmbienteTrabalho.AmbienteTrabalhoColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class

'''<summary>
'''Esta é a classe Entity (ou VO) para a tabela AmbTrabFunc.
'''</summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AmbienteTrabFuncInfo
    Inherits Info

    ''' <summary>
    ''' A parameterless instance leaves Anexos_AmbTrF empty, AtInat_AmbTrF False and the numeric
    ''' fields 0.
    ''' </summary>
    Public Sub New()	
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Sets all eleven values through the Overridable properties in parameter order; Anexos_AmbTrF
    ''' is taken as a plain Byte, so after this constructor its Nullable field always has a value
    ''' from 0 to 255.
    ''' </summary>
    Public Sub New(ByVal Num_AmbTrF As Short, ByVal NumCapRH_AmbTrF As Integer, ByVal NumExpRFun_AmbTrF As Short, ByVal CodAmbTr_AmbTrF As String, ByVal EmpObr_AmbTrF As Short, ByVal CodObr_AmbTrF As String, ByVal DescAtividade_AmbTrF As String, ByVal AtInat_AmbTrF As Boolean, ByVal Anexos_AmbTrF As Byte, ByVal DataAlt_AmbTrF As DateTime, ByVal UsrAlt_AmbTrF As String)	
        MyBase.New
        Me.Num_AmbTrF = Num_AmbTrF
        Me.NumCapRH_AmbTrF = NumCapRH_AmbTrF
        Me.NumExpRFun_AmbTrF = NumExpRFun_AmbTrF
        Me.CodAmbTr_AmbTrF = CodAmbTr_AmbTrF
        Me.EmpObr_AmbTrF = EmpObr_AmbTrF
        Me.CodObr_AmbTrF = CodObr_AmbTrF
        Me.DescAtividade_AmbTrF = DescAtividade_AmbTrF
        Me.AtInat_AmbTrF = AtInat_AmbTrF
        Me.Anexos_AmbTrF = Anexos_AmbTrF
        Me.DataAlt_AmbTrF = DataAlt_AmbTrF
        Me.UsrAlt_AmbTrF = UsrAlt_AmbTrF
    End Sub
    

    Private _Num_AmbTrF As Short
    
    ''' <summary>
    ''' Integer while Num_AmbTrF and NumExpRFun_AmbTrF are Short, so a value such as 40000 fits here
    ''' but not in those two.
    ''' </summary>
    Private _NumCapRH_AmbTrF As Integer
    
    Private _NumExpRFun_AmbTrF As Short
    
    Private _CodAmbTr_AmbTrF As String
    
    Private _EmpObr_AmbTrF As Short
    
    Private _CodObr_AmbTrF As String
    
    Private _DescAtividade_AmbTrF As String
    
    ''' <summary>
    ''' Plain Boolean, so an unassigned instance reads False, which cannot be told apart from an
    ''' explicit False.
    ''' </summary>
    Private _AtInat_AmbTrF As Boolean
    
    ''' <summary>
    ''' The only Nullable field in this class; it is empty until assigned.
    ''' </summary>
    Private _Anexos_AmbTrF As Nullable(Of Byte)
    
    Private _DataAlt_AmbTrF As DateTime
    
    Private _UsrAlt_AmbTrF As String
    
    Public Overridable Property Num_AmbTrF() As Short
        Get
            Return _Num_AmbTrF
        End Get
        Set
            _Num_AmbTrF = value
        End Set
    End Property
    
    Public Overridable Property NumCapRH_AmbTrF() As Integer
        Get
            Return _NumCapRH_AmbTrF
        End Get
        Set
            _NumCapRH_AmbTrF = value
        End Set
    End Property
    
    Public Overridable Property NumExpRFun_AmbTrF() As Short
        Get
            Return _NumExpRFun_AmbTrF
        End Get
        Set
            _NumExpRFun_AmbTrF = value
        End Set
    End Property
    
    Public Overridable Property CodAmbTr_AmbTrF() As String
        Get
            Return _CodAmbTr_AmbTrF
        End Get
        Set
            _CodAmbTr_AmbTrF = value
        End Set
    End Property
    
    Public Overridable Property EmpObr_AmbTrF() As Short
        Get
            Return _EmpObr_AmbTrF
        End Get
        Set
            _EmpObr_AmbTrF = value
        End Set
    End Property
    
    Public Overridable Property CodObr_AmbTrF() As String
        Get
            Return _CodObr_AmbTrF
        End Get
        Set
            _CodObr_AmbTrF = value
        End Set
    End Property
    
    Public Overridable Property DescAtividade_AmbTrF() As String
        Get
            Return _DescAtividade_AmbTrF
        End Get
        Set
            _DescAtividade_AmbTrF = value
        End Set
    End Property
    
    Public Overridable Property AtInat_AmbTrF() As Boolean
        Get
            Return _AtInat_AmbTrF
        End Get
        Set
            _AtInat_AmbTrF = value
        End Set
    End Property
    
    Public Overridable Property Anexos_AmbTrF() As Byte
        Get
            ' Throws InvalidOperationException when Anexos_AmbTrF was never assigned, for example
            ' on a parameterless instance; once set to 2, it returns 2.
            Return _Anexos_AmbTrF.Value
        End Get
        Set
            _Anexos_AmbTrF = value
        End Set
    End Property
    
    Public Overridable Property DataAlt_AmbTrF() As DateTime
        Get
            Return _DataAlt_AmbTrF
        End Get
        Set
            _DataAlt_AmbTrF = value
        End Set
    End Property
    
    Public Overridable Property UsrAlt_AmbTrF() As String
        Get
            Return _UsrAlt_AmbTrF
        End Get
        Set
            _UsrAlt_AmbTrF = value
        End Set
    End Property
    
    Private _ColumnNames As _AmbienteTrabFunc.AmbienteTrabFuncColumnNames
    
    Public Function ColumnNames() As _AmbienteTrabFunc.AmbienteTrabFuncColumnNames
        ' Same per-instance lazy cache as in AmbienteTrabalhoInfo, using this record's
        ' column-names type.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _AmbienteTrabFunc.AmbienteTrabFuncColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class

''' <summary>
''' Holds four numeric values and no strings or dates; none of its fields is Nullable, so every
''' property can be read on a parameterless instance, where each returns 0.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AmbInsApoFuncInfo
    Inherits Info

    Public Sub New()	
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' The parameters alternate Short, Integer, Short, Integer, and a Short widens implicitly to
    ''' Integer, so arguments passed in the wrong positions, such as NumExpRFun first, can still
    ''' compile; callers must keep this order.
    ''' </summary>
    Public Sub New(ByVal NumAmbTrF_AmbIAF As Short, ByVal NumCapRH_AmbIAF As Integer, ByVal NumExpRFun_AmbIAF As Short, ByVal NumInsApFunc_AmbIAF As Integer)	
        MyBase.New
        Me.NumAmbTrF_AmbIAF = NumAmbTrF_AmbIAF
        Me.NumCapRH_AmbIAF = NumCapRH_AmbIAF
        Me.NumExpRFun_AmbIAF = NumExpRFun_AmbIAF
        Me.NumInsApFunc_AmbIAF = NumInsApFunc_AmbIAF
    End Sub
    

    ''' <summary>
    ''' Short, so it holds only -32768 to 32767, the same type as Num_AmbTrF in
    ''' AmbienteTrabFuncInfo.
    ''' </summary>
    Private _NumAmbTrF_AmbIAF As Short
    
    Private _NumCapRH_AmbIAF As Integer
    
    Private _NumExpRFun_AmbIAF As Short
    
    Private _NumInsApFunc_AmbIAF As Integer
    
    Public Overridable Property NumAmbTrF_AmbIAF() As Short
        Get
            Return _NumAmbTrF_AmbIAF
        End Get
        Set
            _NumAmbTrF_AmbIAF = value
        End Set
    End Property
    
    Public Overridable Property NumCapRH_AmbIAF() As Integer
        Get
            Return _NumCapRH_AmbIAF
        End Get
        Set
            _NumCapRH_AmbIAF = value
        End Set
    End Property
    
    Public Overridable Property NumExpRFun_AmbIAF() As Short
        Get
            Return _NumExpRFun_AmbIAF
        End Get
        Set
            _NumExpRFun_AmbIAF = value
        End Set
    End Property
    
    Public Overridable Property NumInsApFunc_AmbIAF() As Integer
        Get
            Return _NumInsApFunc_AmbIAF
        End Get
        Set
            _NumInsApFunc_AmbIAF = value
        End Set
    End Property
    
    Private _ColumnNames As _AmbInsApoFunc.AmbInsApoFuncColumnNames
    
    Public Function ColumnNames() As _AmbInsApoFunc.AmbInsApoFuncColumnNames
        ' Built on first call and reused for every later call on this instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _AmbInsApoFunc.AmbInsApoFuncColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class

'''<summary>
'''Esta é a classe Entity (ou VO) para a tabela AmbTrabalhoGeral.
'''</summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AmbTrabalhoGeralInfo
    Inherits Info

    ''' <summary>
    ''' No Nullable fields: an unassigned DataAlt_ambTraGer reads DateTime.MinValue and the strings
    ''' read Nothing, so no getter here throws.
    ''' </summary>
    Public Sub New()	
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Assigns the four values through the Overridable properties, in parameter order.
    ''' </summary>
    Public Sub New(ByVal CodAmbTr_ambTraGer As String, ByVal Nome_ambTraGer As String, ByVal UsrAlt_ambTraGer As String, ByVal DataAlt_ambTraGer As DateTime)	
        MyBase.New
        Me.CodAmbTr_ambTraGer = CodAmbTr_ambTraGer
        Me.Nome_ambTraGer = Nome_ambTraGer
        Me.UsrAlt_ambTraGer = UsrAlt_ambTraGer
        Me.DataAlt_ambTraGer = DataAlt_ambTraGer
    End Sub
    

    Private _CodAmbTr_ambTraGer As String
    
    Private _Nome_ambTraGer As String
    
    Private _UsrAlt_ambTraGer As String
    
    Private _DataAlt_ambTraGer As DateTime
    
    Public Overridable Property CodAmbTr_ambTraGer() As String
        Get
            Return _CodAmbTr_ambTraGer
        End Get
        Set
            _CodAmbTr_ambTraGer = value
        End Set
    End Property
    
    Public Overridable Property Nome_ambTraGer() As String
        Get
            Return _Nome_ambTraGer
        End Get
        Set
            _Nome_ambTraGer = value
        End Set
    End Property
    
    Public Overridable Property UsrAlt_ambTraGer() As String
        Get
            Return _UsrAlt_ambTraGer
        End Get
        Set
            _UsrAlt_ambTraGer = value
        End Set
    End Property
    
    Public Overridable Property DataAlt_ambTraGer() As DateTime
        Get
            Return _DataAlt_ambTraGer
        End Get
        Set
            _DataAlt_ambTraGer = value
        End Set
    End Property
    
    Private _ColumnNames As _AmbTrabalhoGeral.AmbTrabalhoGeralColumnNames
    
    Public Function ColumnNames() As _AmbTrabalhoGeral.AmbTrabalhoGeralColumnNames
        ' Per-instance lazy cache, as in the other classes.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _AmbTrabalhoGeral.AmbTrabalhoGeralColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class

'''<summary>
'''Esta é a classe Entity (ou VO) para a tabela AsoMonitBiologica.
'''</summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AsoMonitBiologicaInfo
    Inherits Info

    ''' <summary>
    ''' Five fields here are Nullable behind non-nullable properties, so on a parameterless instance
    ''' reading TipoAgenteQuimico_mbAso, TipoTabCodAnal_mbAso, DataIniMonitoracao_mbAso,
    ''' DataFimMonitoracao_mbAso or DataAlt_mbAso throws until each is assigned.
    ''' </summary>
    Public Sub New()	
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Takes all seventeen values as plain types, so after this constructor every Nullable field
    ''' holds a value; a missing monitoring date can only arrive here as some DateTime such as
    ''' DateTime.MinValue, which the getters then return unchanged.
    ''' </summary>
    Public Sub New(ByVal NumAso_mbAso As Integer, ByVal NumCapRH_mbAso As Integer, ByVal NumSeq_mbAso As Integer, ByVal CodAgenteQuimico_mbAso As String, ByVal TipoAgenteQuimico_mbAso As Short, ByVal CodAnalise_mbAso As String, ByVal TipoTabCodAnal_mbAso As Short, ByVal MaterialBiologico_mbAso As Byte, ByVal ExpExcessiva_mbAso As Byte, ByVal OrdemExame_mbAso As Byte, ByVal IndResultado_mbAso As Byte, ByVal DataIniMonitoracao_mbAso As DateTime, ByVal DataFimMonitoracao_mbAso As DateTime, ByVal CRMRespMonitoracao_mbAso As String, ByVal UFRespMonitoracao_mbAso As String, ByVal DataAlt_mbAso As DateTime, ByVal UsrAlt_mbAso As String)	
        MyBase.New
        Me.NumAso_mbAso = NumAso_mbAso
        Me.NumCapRH_mbAso = NumCapRH_mbAso
        Me.NumSeq_mbAso = NumSeq_mbAso
        Me.CodAgenteQuimico_mbAso = CodAgenteQuimico_mbAso
        Me.TipoAgenteQuimico_mbAso = TipoAgenteQuimico_mbAso
        Me.CodAnalise_mbAso = CodAnalise_mbAso
        Me.TipoTabCodAnal_mbAso = TipoTabCodAnal_mbAso
        Me.MaterialBiologico_mbAso = MaterialBiologico_mbAso
        Me.ExpExcessiva_mbAso = ExpExcessiva_mbAso
        Me.OrdemExame_mbAso = OrdemExame_mbAso
        Me.IndResultado_mbAso = IndResultado_mbAso
        Me.DataIniMonitoracao_mbAso = DataIniMonitoracao_mbAso
        Me.DataFimMonitoracao_mbAso = DataFimMonitoracao_mbAso
        Me.CRMRespMonitoracao_mbAso = CRMRespMonitoracao_mbAso
        Me.UFRespMonitoracao_mbAso = UFRespMonitoracao_mbAso
        Me.DataAlt_mbAso = DataAlt_mbAso
        Me.UsrAlt_mbAso = UsrAlt_mbAso
    End Sub
    

    Private _NumAso_mbAso As Integer
    
    Private _NumCapRH_mbAso As Integer
    
    Private _NumSeq_mbAso As Integer
    
    Private _CodAgenteQuimico_mbAso As String
    
    ''' <summary>
    ''' Nullable: empty until assigned; the property converts from Short implicitly on set and reads
    ''' back through Value on get.
    ''' </summary>
    Private _TipoAgenteQuimico_mbAso As Nullable(Of Short)
    
    Private _CodAnalise_mbAso As String
    
    Private _TipoTabCodAnal_mbAso As Nullable(Of Short)
    
    ''' <summary>
    ''' The four Byte fields from here on are not Nullable, so unassigned they read 0, and each
    ''' holds only 0 to 255.
    ''' </summary>
    Private _MaterialBiologico_mbAso As Byte
    
    Private _ExpExcessiva_mbAso As Byte
    
    Private _OrdemExame_mbAso As Byte
    
    Private _IndResultado_mbAso As Byte
    
    Private _DataIniMonitoracao_mbAso As Nullable(Of DateTime)
    
    Private _DataFimMonitoracao_mbAso As Nullable(Of DateTime)
    
    Private _CRMRespMonitoracao_mbAso As String
    
    Private _UFRespMonitoracao_mbAso As String
    
    ''' <summary>
    ''' Unlike the DataAlt fields of the other classes, this one is Nullable, so reading it on an
    ''' unassigned instance throws instead of returning DateTime.MinValue.
    ''' </summary>
    Private _DataAlt_mbAso As Nullable(Of DateTime)
    
    Private _UsrAlt_mbAso As String
    
    Public Overridable Property NumAso_mbAso() As Integer
        Get
            Return _NumAso_mbAso
        End Get
        Set
            _NumAso_mbAso = value
        End Set
    End Property
    
    Public Overridable Property NumCapRH_mbAso() As Integer
        Get
            Return _NumCapRH_mbAso
        End Get
        Set
            _NumCapRH_mbAso = value
        End Set
    End Property
    
    Public Overridable Property NumSeq_mbAso() As Integer
        Get
            Return _NumSeq_mbAso
        End Get
        Set
            _NumSeq_mbAso = value
        End Set
    End Property
    
    Public Overridable Property CodAgenteQuimico_mbAso() As String
        Get
            Return _CodAgenteQuimico_mbAso
        End Get
        Set
            _CodAgenteQuimico_mbAso = value
        End Set
    End Property
    
    Public Overridable Property TipoAgenteQuimico_mbAso() As Short
        Get
            ' After TipoAgenteQuimico_mbAso = 3 this getter returns 3; on a fresh parameterless
            ' instance it throws InvalidOperationException.
            Return _TipoAgenteQuimico_mbAso.Value
        End Get
        Set
            _TipoAgenteQuimico_mbAso = value
        End Set
    End Property
    
    Public Overridable Property CodAnalise_mbAso() As String
        Get
            Return _CodAnalise_mbAso
        End Get
        Set
            _CodAnalise_mbAso = value
        End Set
    End Property
    
    Public Overridable Property TipoTabCodAnal_mbAso() As Short
        Get
            Return _TipoTabCodAnal_mbAso.Value
        End Get
        Set
            _TipoTabCodAnal_mbAso = value
        End Set
    End Property
    
    Public Overridable Property MaterialBiologico_mbAso() As Byte
        Get
            Return _MaterialBiologico_mbAso
        End Get
        Set
            _MaterialBiologico_mbAso = value
        End Set
    End Property
    
    Public Overridable Property ExpExcessiva_mbAso() As Byte
        Get
            Return _ExpExcessiva_mbAso
        End Get
        Set
            _ExpExcessiva_mbAso = value
        End Set
    End Property
    
    Public Overridable Property OrdemExame_mbAso() As Byte
        Get
            Return _OrdemExame_mbAso
        End Get
        Set
            _OrdemExame_mbAso = value
        End Set
    End Property
    
    Public Overridable Property IndResultado_mbAso() As Byte
        Get
            Return _IndResultado_mbAso
        End Get
        Set
            _IndResultado_mbAso = value
        End Set
    End Property
    
    Public Overridable Property DataIniMonitoracao_mbAso() As DateTime
        Get
            ' Returns the stored start date; throws InvalidOperationException if
            ' DataIniMonitoracao_mbAso was never assigned, and the end date below follows the same
            ' rule on its own.
            Return _DataIniMonitoracao_mbAso.Value
        End Get
        Set
            _DataIniMonitoracao_mbAso = value
        End Set
    End Property
    
    Public Overridable Property DataFimMonitoracao_mbAso() As DateTime
        Get
            Return _DataFimMonitoracao_mbAso.Value
        End Get
        Set
            _DataFimMonitoracao_mbAso = value
        End Set
    End Property
    
    Public Overridable Property CRMRespMonitoracao_mbAso() As String
        Get
            Return _CRMRespMonitoracao_mbAso
        End Get
        Set
            _CRMRespMonitoracao_mbAso = value
        End Set
    End Property
    
    Public Overridable Property UFRespMonitoracao_mbAso() As String
        Get
            Return _UFRespMonitoracao_mbAso
        End Get
        Set
            _UFRespMonitoracao_mbAso = value
        End Set
    End Property
    
    Public Overridable Property DataAlt_mbAso() As DateTime
        Get
            Return _DataAlt_mbAso.Value
        End Get
        Set
            _DataAlt_mbAso = value
        End Set
    End Property
    
    Public Overridable Property UsrAlt_mbAso() As String
        Get
            Return _UsrAlt_mbAso
        End Get
        Set
            _UsrAlt_mbAso = value
        End Set
    End Property
    
    Private _ColumnNames As _AsoMonitBiologica.AsoMonitBiologicaColumnNames
    
    Public Function ColumnNames() As _AsoMonitBiologica.AsoMonitBiologicaColumnNames
        ' Built on first call and reused for every later call on this instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _AsoMonitBiologica.AsoMonitBiologicaColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class

''' <summary>
''' Six plain fields with no Nullable ones, so an unassigned instance reads 0, Nothing or
''' DateTime.MinValue and no getter throws.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AsoRiscosInfo
    Inherits Info

    Public Sub New()	
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' NumCapRH_rAso comes before NumAso_rAso here, the reverse of AsoMonitBiologicaInfo, whose
    ''' constructor takes NumAso_mbAso first; both are Integer, so swapped arguments compile without
    ''' any error.
    ''' </summary>
    Public Sub New(ByVal NumCapRH_rAso As Integer, ByVal NumAso_rAso As Integer, ByVal CodRiscos_rAso As String, ByVal TipoRiscos_rAso As Short, ByVal DataAlt_rAso As DateTime, ByVal UsrAlt_rAso As String)	
        MyBase.New
        Me.NumCapRH_rAso = NumCapRH_rAso
        Me.NumAso_rAso = NumAso_rAso
        Me.CodRiscos_rAso = CodRiscos_rAso
        Me.TipoRiscos_rAso = TipoRiscos_rAso
        Me.DataAlt_rAso = DataAlt_rAso
        Me.UsrAlt_rAso = UsrAlt_rAso
    End Sub
    

    Private _NumCapRH_rAso As Integer
    
    Private _NumAso_rAso As Integer
    
    Private _CodRiscos_rAso As String
    
    ''' <summary>
    ''' Kept as a plain Short, while TipoAgenteQuimico_mbAso in AsoMonitBiologicaInfo is Nullable;
    ''' an unassigned value here reads 0 instead of throwing.
    ''' </summary>
    Private _TipoRiscos_rAso As Short
    
    Private _DataAlt_rAso As DateTime
    
    Private _UsrAlt_rAso As String
    
    Public Overridable Property NumCapRH_rAso() As Integer
        Get
            Return _NumCapRH_rAso
        End Get
        Set
            _NumCapRH_rAso = value
        End Set
    End Property
    
    Public Overridable Property NumAso_rAso() As Integer
        Get
            Return _NumAso_rAso
        End Get
        Set
            _NumAso_rAso = value
        End Set
    End Property
    
    Public Overridable Property CodRiscos_rAso() As String
        Get
            Return _CodRiscos_rAso
        End Get
        Set
            _CodRiscos_rAso = value
        End Set
    End Property
    
    Public Overridable Property TipoRiscos_rAso() As Short
        Get
            Return _TipoRiscos_rAso
        End Get
        Set
            _TipoRiscos_rAso = value
        End Set
    End Property
    
    Public Overridable Property DataAlt_rAso() As DateTime
        Get
            Return _DataAlt_rAso
        End Get
        Set
            _DataAlt_rAso = value
        End Set
    End Property
    
    Public Overridable Property UsrAlt_rAso() As String
        Get
            Return _UsrAlt_rAso
        End Get
        Set
            _UsrAlt_rAso = value
        End Set
    End Property
    
    Private _ColumnNames As _AsoRiscos.AsoRiscosColumnNames
    
    Public Function ColumnNames() As _AsoRiscos.AsoRiscosColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _AsoRiscos.AsoRiscosColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class

''' <summary>
''' Same six-value, non-nullable layout as AsoRiscosInfo, with NumCapRH_agAcid and NumCat_agAcid as
''' the two Integer values.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CatAgenteCausaAcidInfo
    Inherits Info

    Public Sub New()	
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Both leading parameters are Integer, so NumCapRH_agAcid and NumCat_agAcid must be passed in
    ''' this order; swapping them still compiles.
    ''' </summary>
    Public Sub New(ByVal NumCapRH_agAcid As Integer, ByVal NumCat_agAcid As Integer, ByVal CodAgente_agAcid As String, ByVal TipoAgente_agAcid As Short, ByVal DataAlt_agAcid As DateTime, ByVal UsrAlt_agAcid As String)	
        MyBase.New
        Me.NumCapRH_agAcid = NumCapRH_agAcid
        Me.NumCat_agAcid = NumCat_agAcid
        Me.CodAgente_agAcid = CodAgente_agAcid
        Me.TipoAgente_agAcid = TipoAgente_agAcid
        Me.DataAlt_agAcid = DataAlt_agAcid
        Me.UsrAlt_agAcid = UsrAlt_agAcid
    End Sub
    

    Private _NumCapRH_agAcid As Integer
    
    Private _NumCat_agAcid As Integer
    
    Private _CodAgente_agAcid As String
    
    Private _TipoAgente_agAcid As Short
    
    Private _DataAlt_agAcid As DateTime
    
    Private _UsrAlt_agAcid As String
    
    Public Overridable Property NumCapRH_agAcid() As Integer
        Get
            Return _NumCapRH_agAcid
        End Get
        Set
            _NumCapRH_agAcid = value
        End Set
    End Property
    
    Public Overridable Property NumCat_agAcid() As Integer
        Get
            Return _NumCat_agAcid
        End Get
        Set
            _NumCat_agAcid = value
        End Set
    End Property
    
    Public Overridable Property CodAgente_agAcid() As String
        Get
            Return _CodAgente_agAcid
        End Get
        Set
            _CodAgente_agAcid = value
        End Set
    End Property
    
    Public Overridable Property TipoAgente_agAcid() As Short
        Get
            Return _TipoAgente_agAcid
        End Get
        Set
            _TipoAgente_agAcid = value
        End Set
    End Property
    
    Public Overridable Property DataAlt_agAcid() As DateTime
        Get
            Return _DataAlt_agAcid
        End Get
        Set
            _DataAlt_agAcid = value
        End Set
    End Property
    
    Public Overridable Property UsrAlt_agAcid() As String
        Get
            Return _UsrAlt_agAcid
        End Get
        Set
            _UsrAlt_agAcid = value
        End Set
    End Property
    
    Private _ColumnNames As _CatAgenteCausaAcid.CatAgenteCausaAcidColumnNames
    
    Public Function ColumnNames() As _CatAgenteCausaAcid.CatAgenteCausaAcidColumnNames
        ' Built on first call and reused for every later call on this instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CatAgenteCausaAcid.CatAgenteCausaAcidColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class

''' <summary>
''' Like CatAgenteCausaAcidInfo plus a seventh value, Lateralidade_pAcid; no field is Nullable.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CatParteAcidenteInfo
    Inherits Info

    Public Sub New()	
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Lateralidade_pAcid is the last parameter, after DataAlt_pAcid and UsrAlt_pAcid, matching the
    ''' field order; as a Byte it cannot hold values outside 0 to 255.
    ''' </summary>
    Public Sub New(ByVal NumCapRH_pAcid As Integer, ByVal NumCat_pAcid As Integer, ByVal CodParte_pAcid As String, ByVal TipoParte_pAcid As Short, ByVal DataAlt_pAcid As DateTime, ByVal UsrAlt_pAcid As String, ByVal Lateralidade_pAcid As Byte)	
        MyBase.New
        Me.NumCapRH_pAcid = NumCapRH_pAcid
        Me.NumCat_pAcid = NumCat_pAcid
        Me.CodParte_pAcid = CodParte_pAcid
        Me.TipoParte_pAcid = TipoParte_pAcid
        Me.DataAlt_pAcid = DataAlt_pAcid
        Me.UsrAlt_pAcid = UsrAlt_pAcid
        Me.Lateralidade_pAcid = Lateralidade_pAcid
    End Sub
    

    Private _NumCapRH_pAcid As Integer
    
    Private _NumCat_pAcid As Integer
    
    Private _CodParte_pAcid As String
    
    Private _TipoParte_pAcid As Short
    
    Private _DataAlt_pAcid As DateTime
    
    Private _UsrAlt_pAcid As String
    
    ''' <summary>
    ''' Byte, so an unassigned instance reads 0, which cannot be told apart from an explicit 0.
    ''' </summary>
    Private _Lateralidade_pAcid As Byte
    
    Public Overridable Property NumCapRH_pAcid() As Integer
        Get
            Return _NumCapRH_pAcid
        End Get
        Set
            _NumCapRH_pAcid = value
        End Set
    End Property
    
    Public Overridable Property NumCat_pAcid() As Integer
        Get
            Return _NumCat_pAcid
        End Get
        Set
            _NumCat_pAcid = value
        End Set
    End Property
    
    Public Overridable Property CodParte_pAcid() As String
        Get
            Return _CodParte_pAcid
        End Get
        Set
            _CodParte_pAcid = value
        End Set
    End Property
    
    Public Overridable Property TipoParte_pAcid() As Short
        Get
            Return _TipoParte_pAcid
        End Get
        Set
            _TipoParte_pAcid = value
        End Set
    End Property
    
    Public Overridable Property DataAlt_pAcid() As DateTime
        Get
            Return _DataAlt_pAcid
        End Get
        Set
            _DataAlt_pAcid = value
        End Set
    End Property
    
    Public Overridable Property UsrAlt_pAcid() As String
        Get
            Return _UsrAlt_pAcid
        End Get
        Set
            _UsrAlt_pAcid = value
        End Set
    End Property
    
    Public Overridable Property Lateralidade_pAcid() As Byte
        Get
            Return _Lateralidade_pAcid
        End Get
        Set
            _Lateralidade_pAcid = value
        End Set
    End Property
    
    Private _ColumnNames As _CatParteAcidente.CatParteAcidenteColumnNames
    
    Public Function ColumnNames() As _CatParteAcidente.CatParteAcidenteColumnNames
        ' Same per-instance lazy cache as the other classes: the first call creates the object and
        ' every later call on this instance returns it.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CatParteAcidente.CatParteAcidenteColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
