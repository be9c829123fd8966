' Holds the fifteen values of one ProvDescCalc record as a mutable object exposed to COM clients.
' It is created empty or through the fifteen-argument constructor, which sends every argument
' through its property setter rather than straight to the field. Properties do no validation and
' only move values between caller and private field. Six fields are nullable while their
' properties are not: Valor, Qtde, DataPgto, DataCad, NumProc and ValorIntegral. ColumnNames
' builds its column-names object once per instance and hands back the cached one thereafter.
Imports Talledex.UAU.DAL
Imports System
Imports Talledex.UAU.DAL.ADO

''' <summary>
''' AutoDual exposes a generated dual class interface built from the public members; because its
''' layout tracks member order, adding or reordering public members alters what existing COM clients
''' bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProvDescCalcInfo
    Inherits Info
    ' Inicializa uma nova instância da classe ProvDescCalcInfo.
    Public Sub New()
    End Sub
    
    ' Inicializa uma nova instância da classe ProvDescCalcInfo.
    Public Sub New(NumCapRH_PDC As Integer, DataFolha_PDC As DateTime, CodProvDesc_PDC As Short, CredDeb_PDC As String, Valor_PDC As Double, Qtde_PDC As Double, DataPgto_PDC As DateTime, TipoCalc_PDC As String, UsrCad_PDC As String, DataCad_PDC As DateTime, Cap_PDC As String, Retencao_PDC As Boolean, NumProc_PDC As Integer, CodESocial_PDC As String, ValorIntegral_PDC As Double)
' Every assignment uses the Overridable property, so an override in a derived class is invoked
' before construction finishes; without the Me. prefix each line would assign the parameter to
' itself, since parameter and property share a name.
Me.NumCapRH_PDC = NumCapRH_PDC
Me.DataFolha_PDC = DataFolha_PDC
Me.CodProvDesc_PDC = CodProvDesc_PDC
Me.CredDeb_PDC = CredDeb_PDC
Me.Valor_PDC = Valor_PDC
Me.Qtde_PDC = Qtde_PDC
Me.DataPgto_PDC = DataPgto_PDC
Me.TipoCalc_PDC = TipoCalc_PDC
Me.UsrCad_PDC = UsrCad_PDC
Me.DataCad_PDC = DataCad_PDC
Me.Cap_PDC = Cap_PDC
Me.Retencao_PDC = Retencao_PDC
Me.NumProc_PDC = NumProc_PDC
Me.CodESocial_PDC = CodESocial_PDC
Me.ValorIntegral_PDC = ValorIntegral_PDC
    End Sub

    Private _NumCapRH_PDC As Integer
    
    Private _DataFolha_PDC As DateTime
    
    Private _CodProvDesc_PDC As Short
    
    Private _CredDeb_PDC As String
    
    ''' <summary>
    ''' Valor_PDC's nullable backing field; the setter only ever stores a Double, so it is Nothing
    ''' just on a parameterless-built instance that was never assigned.
    ''' </summary>
    Private _Valor_PDC As Double?
    
    Private _Qtde_PDC As Double?
    
    Private _DataPgto_PDC As DateTime?
    
    Private _TipoCalc_PDC As String
    
    Private _UsrCad_PDC As String
    
    ''' <summary>
    ''' DataCad_PDC keeps a nullable field too; the fifteen-argument constructor always fills it
    ''' from its DateTime argument.
    ''' </summary>
    Private _DataCad_PDC As DateTime?
    
    Private _Cap_PDC As String
    
    Private _Retencao_PDC As Boolean
    
    Private _NumProc_PDC As Integer?
    
    Private _CodESocial_PDC As String
    
    Private _ValorIntegral_PDC As Double?
    
    Public Overridable Property NumCapRH_PDC() As Integer 
        Get
            Return _NumCapRH_PDC
        End Get
        Set(value As Integer)
            _NumCapRH_PDC = value
        End Set
    End Property
    Public Overridable Property DataFolha_PDC() As DateTime 
        Get
            Return _DataFolha_PDC
        End Get
        Set(value As DateTime)
            _DataFolha_PDC = value
        End Set
    End Property
    Public Overridable Property CodProvDesc_PDC() As Short 
        Get
            Return _CodProvDesc_PDC
        End Get
        Set(value As Short)
            _CodProvDesc_PDC = value
        End Set
    End Property
    Public Overridable Property CredDeb_PDC() As String 
        Get
            Return _CredDeb_PDC
        End Get
        Set(value As String)
            _CredDeb_PDC = value
        End Set
    End Property
    Public Overridable Property Valor_PDC() As Double 
        Get
            ' Narrows the nullable field to Double, so callers never receive Nothing from this
            ' property.
            Return _Valor_PDC
        End Get
        Set(value As Double)
            _Valor_PDC = value
        End Set
    End Property
    Public Overridable Property Qtde_PDC() As Double 
        Get
            Return _Qtde_PDC
        End Get
        Set(value As Double)
            _Qtde_PDC = value
        End Set
    End Property
    Public Overridable Property DataPgto_PDC() As DateTime 
        Get
            Return _DataPgto_PDC
        End Get
        Set(value As DateTime)
            _DataPgto_PDC = value
        End Set
    End Property
    Public Overridable Property TipoCalc_PDC() As String 
        Get
            Return _TipoCalc_PDC
        End Get
        Set(value As String)
            _TipoCalc_PDC = value
        End Set
    End Property
    Public Overridable Property UsrCad_PDC() As String 
        Get
            Return _UsrCad_PDC
        End Get
        Set(value As String)
            _UsrCad_PDC = value
        End Set
    End Property
    Public Overridable Property DataCad_PDC() As DateTime 
        Get
            Return _DataCad_PDC
        End Get
        Set(value As DateTime)
            _DataCad_PDC = value
        End Set
    End Property
    Public Overridable Property Cap_PDC() As String 
        Get
            Return _Cap_PDC
        End Get
        Set(value As String)
            _Cap_PDC = value
        End Set
    End Property
    Public Overridable Property Retencao_PDC() As Boolean 
        Get
            Return _Retencao_PDC
        End Get
        Set(value As Boolean)
            _Retencao_PDC = value
        End Set
    End Property
    Public Overridable Property NumProc_PDC() As Integer 
        Get
            Return _NumProc_PDC
        End Get
        Set(value As Integer)
            _NumProc_PDC = value
        End Set
    End Property
    Public Overridable Property CodESocial_PDC() As String 
        Get
            Return _CodESocial_PDC
        End Get
        Set(value As String)
            _CodESocial_PDC = value
        End Set
    End Property
    Public Overridable Property ValorIntegral_PDC() As Double 
        Get
            Return _ValorIntegral_PDC
        End Get
        Set(value As Double)
            _ValorIntegral_PDC = value
        End Set
    End Property
    
    ''' <summary>
    ''' Starts as Nothing; filled by the first ColumnNames call and kept for this instance.
    ''' </summary>
    Private _ColumnNames As _ProvDescCalc.ProvDescCalcColumnNames

    ''' <summary>
    ''' Returns the same column-names object on every call after the first, so all callers on this
    ''' instance share one object.
    ''' </summary>
    Public Function ColumnNames() As _ProvDescCalc.ProvDescCalcColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ProvDescCalc.ProvDescCalcColumnNames
        End If
        
        Return _ColumnNames
    End Function

End Class
