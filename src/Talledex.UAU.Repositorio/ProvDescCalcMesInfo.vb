' Carries the fifteen values of one ProvDescCalcMes record in a mutable object that is also
' visible to COM. Construction is either empty or by the fifteen-argument constructor, which
' forwards each argument to its property setter in parameter order. Each property is a plain
' pass-through to one private field with no validation. Valor, Qtde, DataPgto, DataCad, NumProc
' and ValorIntegral are stored in nullable fields behind non-nullable properties. ColumnNames
' lazily creates one column-names object per instance and keeps returning it.
Imports Talledex.UAU.DAL
Imports System
Imports Talledex.UAU.DAL.ADO

''' <summary>
''' With AutoDual, COM interop publishes a dual class interface generated from the public members in
''' declaration order; reordering, inserting or removing public members shifts that interface for
''' COM clients already compiled against it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProvDescCalcMesInfo
    Inherits Info
    ' Inicializa uma nova instância da classe ProvDescCalcMesInfo.
    Public Sub New()
    End Sub
    
    ' Inicializa uma nova instância da classe ProvDescCalcMesInfo.
    Public Sub New(NumCapRH_PDCM As Integer, DataFolha_PDCM As DateTime, CodProvDesc_PDCM As Short, CredDeb_PDCM As String, Valor_PDCM As Double, Qtde_PDCM As Double, DataPgto_PDCM As DateTime, TipoCalc_PDCM As String, UsrCad_PDCM As String, DataCad_PDCM As DateTime, Cap_PDCM As String, Retencao_PDCM As Boolean, NumProc_PDCM As Integer, CodESocial_PDCM As String, ValorIntegral_PDCM As Double)
' Assignments go through the Overridable properties, so any derived-class override of a setter
' runs while the object is still being constructed; Me. distinguishes each property from the
' parameter of the same name.
Me.NumCapRH_PDCM = NumCapRH_PDCM
Me.DataFolha_PDCM = DataFolha_PDCM
Me.CodProvDesc_PDCM = CodProvDesc_PDCM
Me.CredDeb_PDCM = CredDeb_PDCM
Me.Valor_PDCM = Valor_PDCM
Me.Qtde_PDCM = Qtde_PDCM
Me.DataPgto_PDCM = DataPgto_PDCM
Me.TipoCalc_PDCM = TipoCalc_PDCM
Me.UsrCad_PDCM = UsrCad_PDCM
Me.DataCad_PDCM = DataCad_PDCM
Me.Cap_PDCM = Cap_PDCM
Me.Retencao_PDCM = Retencao_PDCM
Me.NumProc_PDCM = NumProc_PDCM
Me.CodESocial_PDCM = CodESocial_PDCM
Me.ValorIntegral_PDCM = ValorIntegral_PDCM
    End Sub

    Private _NumCapRH_PDCM As Integer
    
    Private _DataFolha_PDCM As DateTime
    
    Private _CodProvDesc_PDCM As Short
    
    Private _CredDeb_PDCM As String
    
    ''' <summary>
    ''' Nullable field under a Double property; only an instance made with the parameterless
    ''' constructor and never assigned still holds Nothing here.
    ''' </summary>
    Private _Valor_PDCM As Double?
    
    Private _Qtde_PDCM As Double?
    
    Private _DataPgto_PDCM As DateTime?
    
    Private _TipoCalc_PDCM As String
    
    Private _UsrCad_PDCM As String
    
    Private _DataCad_PDCM As DateTime?
    
    Private _Cap_PDCM As String
    
    Private _Retencao_PDCM As Boolean
    
    ''' <summary>
    ''' NumProc_PDCM likewise keeps Integer? although its property and constructor argument are
    ''' plain Integer.
    ''' </summary>
    Private _NumProc_PDCM As Integer?
    
    Private _CodESocial_PDCM As String
    
    ''' <summary>
    ''' Same for ValorIntegral_PDCM: the field is nullable, and every setter call stores a Double.
    ''' </summary>
    Private _ValorIntegral_PDCM As Double?
    
    Public Overridable Property NumCapRH_PDCM() As Integer 
        Get
            Return _NumCapRH_PDCM
        End Get
        Set(value As Integer)
            _NumCapRH_PDCM = value
        End Set
    End Property
    Public Overridable Property DataFolha_PDCM() As DateTime 
        Get
            Return _DataFolha_PDCM
        End Get
        Set(value As DateTime)
            _DataFolha_PDCM = value
        End Set
    End Property
    Public Overridable Property CodProvDesc_PDCM() As Short 
        Get
            Return _CodProvDesc_PDCM
        End Get
        Set(value As Short)
            _CodProvDesc_PDCM = value
        End Set
    End Property
    Public Overridable Property CredDeb_PDCM() As String 
        Get
            Return _CredDeb_PDCM
        End Get
        Set(value As String)
            _CredDeb_PDCM = value
        End Set
    End Property
    Public Overridable Property Valor_PDCM() As Double 
        Get
            Return _Valor_PDCM
        End Get
        Set(value As Double)
            _Valor_PDCM = value
        End Set
    End Property
    Public Overridable Property Qtde_PDCM() As Double 
        Get
            Return _Qtde_PDCM
        End Get
        Set(value As Double)
            _Qtde_PDCM = value
        End Set
    End Property
    Public Overridable Property DataPgto_PDCM() As DateTime 
        Get
            ' The nullable date is narrowed to DateTime on return, so no Nothing reaches callers.
            Return _DataPgto_PDCM
        End Get
        Set(value As DateTime)
            _DataPgto_PDCM = value
        End Set
    End Property
    Public Overridable Property TipoCalc_PDCM() As String 
        Get
            Return _TipoCalc_PDCM
        End Get
        Set(value As String)
            _TipoCalc_PDCM = value
        End Set
    End Property
    Public Overridable Property UsrCad_PDCM() As String 
        Get
            Return _UsrCad_PDCM
        End Get
        Set(value As String)
            _UsrCad_PDCM = value
        End Set
    End Property
    Public Overridable Property DataCad_PDCM() As DateTime 
        Get
            Return _DataCad_PDCM
        End Get
        Set(value As DateTime)
            _DataCad_PDCM = value
        End Set
    End Property
    Public Overridable Property Cap_PDCM() As String 
        Get
            Return _Cap_PDCM
        End Get
        Set(value As String)
            _Cap_PDCM = value
        End Set
    End Property
    Public Overridable Property Retencao_PDCM() As Boolean 
        Get
            Return _Retencao_PDCM
        End Get
        Set(value As Boolean)
            _Retencao_PDCM = value
        End Set
    End Property
    Public Overridable Property NumProc_PDCM() As Integer 
        Get
            Return _NumProc_PDCM
        End Get
        Set(value As Integer)
            _NumProc_PDCM = value
        End Set
    End Property
    Public Overridable Property CodESocial_PDCM() As String 
        Get
            Return _CodESocial_PDCM
        End Get
        Set(value As String)
            _CodESocial_PDCM = value
        End Set
    End Property
    Public Overridable Property ValorIntegral_PDCM() As Double 
        Get
            Return _ValorIntegral_PDCM
        End Get
        Set(value As Double)
            _ValorIntegral_PDCM = value
        End Set
    End Property
    
    Private _ColumnNames As _ProvDescCalcMes.ProvDescCalcMesColumnNames

    ''' <summary>
    ''' The column-names object is made on the first call and cached in _ColumnNames, so every later
    ''' call on this instance returns that same object.
    ''' </summary>
    Public Function ColumnNames() As _ProvDescCalcMes.ProvDescCalcMesColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ProvDescCalcMes.ProvDescCalcMesColumnNames
        End If
        
        Return _ColumnNames
    End Function

End Class
