' Holds ten typed values for one record, four of them Double, behind Overridable properties, and
' lazily supplies a column-names object from the _NotasFiscaisEntOutrasObrigacoes types. Values
' arrive one property at a time after the empty constructor, or all together through the
' ten-argument constructor, which routes each through its setter. None of the fields is Nullable,
' so every getter returns a value even before assignment. The AutoDual attribute exposes the
' public members through a COM class interface, so their order and signatures matter to COM
' clients.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' Informações relacionadas a tabela NotasFiscaisEntOutrasObrigacoes
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotasFiscaisEntOutrasObrigacoesInfo

    Inherits Talledex.UAU.DAL.Info


#Region " Properties "

    Private _Empresa_nfeob As Int16
    Public Overridable Property Empresa_nfeob() As Int16
        Get
            Return _Empresa_nfeob
        End Get
        Set(ByVal Value As Int16)
            _Empresa_nfeob = Value
        End Set
    End Property

    Private _NumNfe_nfeob As Int32
    Public Overridable Property NumNfe_nfeob() As Int32
        Get
            Return _NumNfe_nfeob
        End Get
        Set(ByVal Value As Int32)
            _NumNfe_nfeob = Value
        End Set
    End Property

    Private _NumNfeol_nfeob As Int32
    Public Overridable Property NumNfeol_nfeob() As Int32
        Get
            Return _NumNfeol_nfeob
        End Get
        Set(ByVal Value As Int32)
            _NumNfeol_nfeob = Value
        End Set
    End Property

    Private _Num_nfeob As Int32
    Public Overridable Property Num_nfeob() As Int32
        Get
            Return _Num_nfeob
        End Get
        Set(ByVal Value As Int32)
            _Num_nfeob = Value
        End Set
    End Property

    Private _CodigoTaai_nfeob As String
    Public Overridable Property CodigoTaai_nfeob() As String
        Get
            Return _CodigoTaai_nfeob
        End Get
        Set(ByVal Value As String)
            _CodigoTaai_nfeob = Value
        End Set
    End Property

    Private _DescrCompl_nfeob As String
    Public Overridable Property DescrCompl_nfeob() As String
        Get
            Return _DescrCompl_nfeob
        End Get
        Set(ByVal Value As String)
            _DescrCompl_nfeob = Value
        End Set
    End Property

    ''' <summary>
    ''' The four Double fields start at 0.0 and store exactly what they are given. Nothing here
    ''' derives ValIcms_nfeob from PorcICMS_nfeob and ValBaseIcms_nfeob. For example, setting a base
    ''' of 1000 and a rate of 18 leaves ValIcms_nfeob at whatever was assigned to it, or 0.0 if
    ''' nothing was.
    ''' </summary>
    Private _PorcICMS_nfeob As Double
    Public Overridable Property PorcICMS_nfeob() As Double
        Get
            Return _PorcICMS_nfeob
        End Get
        Set(ByVal Value As Double)
            _PorcICMS_nfeob = Value
        End Set
    End Property

    Private _ValBaseIcms_nfeob As Double
    Public Overridable Property ValBaseIcms_nfeob() As Double
        Get
            Return _ValBaseIcms_nfeob
        End Get
        Set(ByVal Value As Double)
            _ValBaseIcms_nfeob = Value
        End Set
    End Property

    Private _ValIcms_nfeob As Double
    Public Overridable Property ValIcms_nfeob() As Double
        Get
            Return _ValIcms_nfeob
        End Get
        Set(ByVal Value As Double)
            _ValIcms_nfeob = Value
        End Set
    End Property

    Private _ValOutros_nfeob As Double
    Public Overridable Property ValOutros_nfeob() As Double
        Get
            Return _ValOutros_nfeob
        End Get
        Set(ByVal Value As Double)
            _ValOutros_nfeob = Value
        End Set
    End Property

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves numeric fields at 0 and string fields at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments are assigned in declaration order through the Overridable setters, so any subclass
    ''' override runs during construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_nfeob As Int16, ByVal NumNfe_nfeob As Int32, ByVal NumNfeol_nfeob As Int32, ByVal Num_nfeob As Int32, ByVal CodigoTaai_nfeob As String, ByVal DescrCompl_nfeob As String, ByVal PorcICMS_nfeob As Double, ByVal ValBaseIcms_nfeob As Double, ByVal ValIcms_nfeob As Double, ByVal ValOutros_nfeob As Double)
        Me.Empresa_nfeob = Empresa_nfeob
        Me.NumNfe_nfeob = NumNfe_nfeob
        Me.NumNfeol_nfeob = NumNfeol_nfeob
        Me.Num_nfeob = Num_nfeob
        Me.CodigoTaai_nfeob = CodigoTaai_nfeob
        Me.DescrCompl_nfeob = DescrCompl_nfeob
        Me.PorcICMS_nfeob = PorcICMS_nfeob
        Me.ValBaseIcms_nfeob = ValBaseIcms_nfeob
        Me.ValIcms_nfeob = ValIcms_nfeob
        Me.ValOutros_nfeob = ValOutros_nfeob
    End Sub

#End Region

#Region "Métodos públicos"

    ''' <summary>
    ''' Per-object cache: created on the first ColumnNames call, after which every later call on
    ''' this object returns the same reference.
    ''' </summary>
    Private columnNamesCache As _NotasFiscaisEntOutrasObrigacoes.NotasFiscaisEntOutrasObrigacoesColumnNames
    Public Function ColumnNames() As _NotasFiscaisEntOutrasObrigacoes.NotasFiscaisEntOutrasObrigacoesColumnNames
        If columnNamesCache Is Nothing Then columnNamesCache = New _NotasFiscaisEntOutrasObrigacoes.NotasFiscaisEntOutrasObrigacoesColumnNames
        Return columnNamesCache
    End Function

#End Region

End Class
