' Holds one row of the EmprestimoFunc table in memory as twenty protected fields, each exposed
' through a public Overridable property with no validation. Five fields are Nullable, but their
' properties expose the plain type: getters unwrap with Value, and setters always store a present
' value. A row comes either from the twenty-argument constructor, which assigns every value
' through its setter and so leaves no Nullable field empty, or from the empty constructor followed
' by property writes. ColumnNames returns a column-names object from the DAL namespace, built
' lazily and kept per instance.
Imports System
Imports System.Data.Common

Imports Talledex.UAU.DAL

''' <summary>
''' Objetivo:
''' Essa classe é responsável pelo relacionamento com o Banco de Dados relativo a tabela DortaRa.dbo.EmprestimoFunc
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EmprestimoFuncInfo
    Inherits Info
    'campos da tabela EmprestimoFunc

    'variaveis que armazenam as colunas da tabela 
    Protected _Num_timo As Int16
    Protected _NumCapRH_timo As Int32
    Protected _CodProvDesc_timo As Int16
    ''' <summary>
    ''' Valor_timo, ValorCobr_timo and ValorParc_timo are stored as independent Double values. No
    ''' property recomputes the instalment amount from the total and QtdeParc_timo, so callers must
    ''' keep them consistent.
    ''' </summary>
    Protected _Valor_timo As Double
    Protected _ValorCobr_timo As Double
    ''' <summary>
    ''' QtdeParc_timo is a signed Int16. Zero or negative counts are accepted, because no setter
    ''' checks the value.
    ''' </summary>
    Protected _QtdeParc_timo As Int16
    Protected _ValorParc_timo As Double
    Protected _DataInicio_timo As DateTime
    ''' <summary>
    ''' DataFim_timo is not checked against DataInicio_timo or DataInicioParc_timo, so any order of
    ''' dates can be stored.
    ''' </summary>
    Protected _DataFim_timo As DateTime
    Protected _DataCad_timo As DateTime
    Protected _UsrCad_timo As String
    ''' <summary>
    ''' Anexos_timo, EmpresaProc_timo, NumProc_timo, CodProvDescAcresc_timo and
    ''' InstitFinanceira_timo are the five Nullable fields. They are empty only after the empty
    ''' constructor.
    ''' </summary>
    Protected _Anexos_timo As Nullable(Of Byte)
    Protected _EmpresaProc_timo As Nullable(Of Int16)
    Protected _NumProc_timo As Nullable(Of Int32)
    Protected _ObraProc_timo As String
    Protected _CodProvDescAcresc_timo As Nullable(Of Int16)
    Protected _Tipo_timo As Byte
    ''' <summary>
    ''' Like the other three dates in this class, DataInicioParc_timo is a plain DateTime and reads
    ''' DateTime.MinValue when unset, rather than throwing.
    ''' </summary>
    Protected _DataInicioParc_timo As DateTime
    Protected _InstitFinanceira_timo As Nullable(Of Int16)
    Protected _NumContrato_timo As String
    'propriedades que permitem ler e gravar no obj
    Public Overridable Property Num_timo() As Int16
        Get
            Return _Num_timo
        End Get
        Set(ByVal Value As Int16)
            _Num_timo = Value
        End Set
    End Property

    Public Overridable Property NumCapRH_timo() As Int32
        Get
            Return _NumCapRH_timo
        End Get
        Set(ByVal Value As Int32)
            _NumCapRH_timo = Value
        End Set
    End Property

    Public Overridable Property CodProvDesc_timo() As Int16
        Get
            Return _CodProvDesc_timo
        End Get
        Set(ByVal Value As Int16)
            _CodProvDesc_timo = Value
        End Set
    End Property

    Public Overridable Property Valor_timo() As Double
        Get
            Return _Valor_timo
        End Get
        Set(ByVal Value As Double)
            _Valor_timo = Value
        End Set
    End Property

    Public Overridable Property ValorCobr_timo() As Double
        Get
            Return _ValorCobr_timo
        End Get
        Set(ByVal Value As Double)
            _ValorCobr_timo = Value
        End Set
    End Property

    Public Overridable Property QtdeParc_timo() As Int16
        Get
            Return _QtdeParc_timo
        End Get
        Set(ByVal Value As Int16)
            _QtdeParc_timo = Value
        End Set
    End Property

    Public Overridable Property ValorParc_timo() As Double
        Get
            Return _ValorParc_timo
        End Get
        Set(ByVal Value As Double)
            _ValorParc_timo = Value
        End Set
    End Property

    Public Overridable Property DataInicio_timo() As DateTime
        Get
            Return _DataInicio_timo
        End Get
        Set(ByVal Value As DateTime)
            _DataInicio_timo = Value
        End Set
    End Property

    Public Overridable Property DataFim_timo() As DateTime
        Get
            Return _DataFim_timo
        End Get
        Set(ByVal Value As DateTime)
            _DataFim_timo = Value
        End Set
    End Property

    Public Overridable Property DataCad_timo() As DateTime
        Get
            Return _DataCad_timo
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_timo = Value
        End Set
    End Property

    Public Overridable Property UsrCad_timo() As String
        Get
            Return _UsrCad_timo
        End Get
        Set(ByVal Value As String)
            _UsrCad_timo = Value
        End Set
    End Property

    Public Overridable Property Anexos_timo() As Byte
        Get
            ' Reading before a value was stored throws InvalidOperationException, because Value on
            ' an empty Nullable(Of Byte) has nothing to return.
            Return _Anexos_timo.Value
        End Get
        Set(ByVal Value As Byte)
            ' The Byte is converted to a Nullable with HasValue True, so storing 0 is a present 0
            ' and cannot mark the column as empty.
            _Anexos_timo = Value
        End Set
    End Property

    Public Overridable Property EmpresaProc_timo() As Int16
        Get
            Return _EmpresaProc_timo.Value
        End Get
        Set(ByVal Value As Int16)
            _EmpresaProc_timo = Value
        End Set
    End Property

    Public Overridable Property NumProc_timo() As Int32
        Get
            ' This getter has the same rule as the other Nullable getters: on a row from the empty
            ' constructor, reading NumProc_timo throws until it has been assigned.
            Return _NumProc_timo.Value
        End Get
        Set(ByVal Value As Int32)
            _NumProc_timo = Value
        End Set
    End Property

    Public Overridable Property ObraProc_timo() As String
        Get
            Return _ObraProc_timo
        End Get
        Set(ByVal Value As String)
            _ObraProc_timo = Value
        End Set
    End Property

    Public Overridable Property CodProvDescAcresc_timo() As Int16
        Get
            ' CodProvDescAcresc_timo is independent of CodProvDesc_timo. Nothing here links the
            ' two codes or requires both to be set.
            Return _CodProvDescAcresc_timo.Value
        End Get
        Set(ByVal Value As Int16)
            _CodProvDescAcresc_timo = Value
        End Set
    End Property

    Public Overridable Property Tipo_timo() As Byte
        Get
            Return _Tipo_timo
        End Get
        Set(ByVal Value As Byte)
            _Tipo_timo = Value
        End Set
    End Property

    Public Overridable Property DataInicioParc_timo() As DateTime
        Get
            Return _DataInicioParc_timo
        End Get
        Set(ByVal Value As DateTime)
            _DataInicioParc_timo = Value
        End Set
    End Property

    Public Overridable Property InstitFinanceira_timo() As Int16
        Get
            ' An unset financial institution throws on read. Check HasValue on the field from a
            ' derived class when a row may lack it.
            Return _InstitFinanceira_timo.Value
        End Get
        Set(ByVal Value As Int16)
            _InstitFinanceira_timo = Value
        End Set
    End Property

    Public Overridable Property NumContrato_timo() As String
        Get
            Return _NumContrato_timo
        End Get
        Set(ByVal Value As String)
            _NumContrato_timo = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides the base Info member of the same name, so a caller using an Info reference
    ''' reaches the base member rather than this one.
    ''' </summary>
    Public Shadows Function ColumnNames() As _EmprestimoFunc.EmprestimoFuncColumnNames
        Static bo As _EmprestimoFunc.EmprestimoFuncColumnNames
        ' The Static local survives between calls on the same instance. The first call creates the
        ' object, and each later call returns that same object.
        If bo Is Nothing Then bo = New _EmprestimoFunc.EmprestimoFuncColumnNames
        Return bo
    End Function

    ''' <summary>
    ''' Arguments follow the field order. Plain types are used for the five Nullable columns, so
    ''' every constructed row marks them all as present. Each value passes through its Overridable
    ''' setter, so derived overrides run here.
    ''' </summary>
    Public Sub New(ByVal Num_timo As Int16, ByVal NumCapRH_timo As Int32, ByVal CodProvDesc_timo As Int16, ByVal Valor_timo As Double, ByVal ValorCobr_timo As Double, ByVal QtdeParc_timo As Int16, ByVal ValorParc_timo As Double, ByVal DataInicio_timo As DateTime, ByVal DataFim_timo As DateTime, ByVal DataCad_timo As DateTime, ByVal UsrCad_timo As String, ByVal Anexos_timo As Byte, ByVal EmpresaProc_timo As Int16, ByVal NumProc_timo As Int32, ByVal ObraProc_timo As String, ByVal CodProvDescAcresc_timo As Int16, ByVal Tipo_timo As Byte, ByVal DataInicioParc_timo As DateTime, ByVal InstitFinanceira_timo As Int16, ByVal NumContrato_timo As String)
        Me.Num_timo = Num_timo
        Me.NumCapRH_timo = NumCapRH_timo
        Me.CodProvDesc_timo = CodProvDesc_timo
        Me.Valor_timo = Valor_timo
        Me.ValorCobr_timo = ValorCobr_timo
        Me.QtdeParc_timo = QtdeParc_timo
        Me.ValorParc_timo = ValorParc_timo
        Me.DataInicio_timo = DataInicio_timo
        Me.DataFim_timo = DataFim_timo
        Me.DataCad_timo = DataCad_timo
        Me.UsrCad_timo = UsrCad_timo
        Me.Anexos_timo = Anexos_timo
        Me.EmpresaProc_timo = EmpresaProc_timo
        Me.NumProc_timo = NumProc_timo
        Me.ObraProc_timo = ObraProc_timo
        Me.CodProvDescAcresc_timo = CodProvDescAcresc_timo
        Me.Tipo_timo = Tipo_timo
        Me.DataInicioParc_timo = DataInicioParc_timo
        Me.InstitFinanceira_timo = InstitFinanceira_timo
        Me.NumContrato_timo = NumContrato_timo

    End Sub

    ''' <summary>
    ''' Leaves the five Nullable fields empty, numbers at 0, strings at Nothing and dates at
    ''' DateTime.MinValue, for callers that fill the row property by property.
    ''' </summary>
    Public Sub New()

    End Sub

End Class
