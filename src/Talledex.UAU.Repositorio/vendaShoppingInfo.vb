' Holds one record of fifteen typed values. Each value lives in a private field and is read or
' written through an Overridable property, and a second constructor fills all fifteen in one call.
' Alongside the data it keeps a lazily created _vendaShopping.vendaShoppingColumnNames object,
' which ColumnNames hands out so callers can name columns through members instead of typed text.
' The class inherits Info and is exposed to COM through an automatically generated dual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual makes the runtime build a class interface from the public members, inherited ones
''' included, in declaration order. Adding, removing or reordering public members therefore changes
''' that interface for COM clients built against it.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
    Public Class vendaShoppingInfo
    Inherits Info

#Region " Attributes "

    ''' <summary>
    ''' No property checks or converts its value, so whatever is assigned is stored exactly as
    ''' given.
    ''' </summary>
    Private _Empresa_vsh As Short
    Private _Obra_vsh As String
    Private _NumVend_vsh As Integer
    Private _CodAtividade_vsh As String
    ''' <summary>
    ''' Byte fields hold only 0 to 255, so a caller converting 256 into one of these properties gets
    ''' an overflow at the conversion, before the setter runs.
    ''' </summary>
    Private _ContratoCto_vsh As Byte
    Private _BaseAluguelPercentual_vsh As Byte
    Private _Area_vsh As Double
    Private _Frente_vsh As Double
    Private _Profundidade_vsh As Double
    Private _NumLocal_vsh As Integer
    Private _AluguelPercent_vsh As Double
    Private _TipoReceitaInformada_vsh As Byte
    Private _ValBaseFPP_vsh As Double
    Private _ValBaseCRD_vsh As Double
    Private _ValPercenFPP_vsh As Double
    ''' <summary>
    ''' Cached column-names object. Neither constructor sets it, so it stays Nothing until
    ''' ColumnNames is first called.
    ''' </summary>
    Private ctn As _vendaShopping.vendaShoppingColumnNames

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Leaves every field at its default: strings such as Obra_vsh are Nothing and numbers such as
    ''' Area_vsh are 0.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The parameters share the property names, so Me. is what reaches the properties. Without it,
    ''' each line would assign a parameter to itself and leave the fields at their defaults.
    ''' </summary>
    Public Sub New(Empresa_vsh As Short, Obra_vsh As String, NumVend_vsh As Integer, CodAtividade_vsh As String, ContratoCto_vsh As Byte, BaseAluguelPercentual_vsh As Byte, Area_vsh As Double, Frente_vsh As Double, Profundidade_vsh As Double, NumLocal_vsh As Integer, AluguelPercent_vsh As Double, TipoReceitaInformada_vsh As Byte, ValBaseFPP_vsh As Double, ValBaseCRD_vsh As Double, ValPercenFPP_vsh As Double)
        ' Assigning through the properties rather than the fields means a subclass that overrides
        ' a setter has that override run here, before its own constructor body.
        Me.Empresa_vsh = Empresa_vsh
        Me.Obra_vsh = Obra_vsh
        Me.NumVend_vsh = NumVend_vsh
        Me.CodAtividade_vsh = CodAtividade_vsh
        Me.ContratoCto_vsh = ContratoCto_vsh
        Me.BaseAluguelPercentual_vsh = BaseAluguelPercentual_vsh
        Me.Area_vsh = Area_vsh
        Me.Frente_vsh = Frente_vsh
        Me.Profundidade_vsh = Profundidade_vsh
        Me.NumLocal_vsh = NumLocal_vsh
        Me.AluguelPercent_vsh = AluguelPercent_vsh
        Me.TipoReceitaInformada_vsh = TipoReceitaInformada_vsh
        Me.ValBaseFPP_vsh = ValBaseFPP_vsh
        Me.ValBaseCRD_vsh = ValBaseCRD_vsh
        Me.ValPercenFPP_vsh = ValPercenFPP_vsh
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Every property is a plain get/set over its field. Because they are Overridable, a derived
    ''' class may replace either accessor, and code in this class, such as the constructor, then
    ''' goes through the override.
    ''' </summary>
    Public Overridable Property Empresa_vsh() As Short
        Get
            Return _Empresa_vsh
        End Get
        Set(ByVal Value As Short)
            _Empresa_vsh = Value
        End Set
    End Property

    Public Overridable Property Obra_vsh() As String
        Get
            Return _Obra_vsh
        End Get
        Set(ByVal Value As String)
            _Obra_vsh = Value
        End Set
    End Property

    Public Overridable Property NumVend_vsh() As Integer
        Get
            Return _NumVend_vsh
        End Get
        Set(ByVal Value As Integer)
            _NumVend_vsh = Value
        End Set
    End Property

    Public Overridable Property CodAtividade_vsh() As String
        Get
            Return _CodAtividade_vsh
        End Get
        Set(ByVal Value As String)
            _CodAtividade_vsh = Value
        End Set
    End Property

    Public Overridable Property ContratoCto_vsh() As Byte
        Get
            Return _ContratoCto_vsh
        End Get
        Set(ByVal Value As Byte)
            _ContratoCto_vsh = Value
        End Set
    End Property

    Public Overridable Property BaseAluguelPercentual_vsh() As Byte
        Get
            Return _BaseAluguelPercentual_vsh
        End Get
        Set(ByVal Value As Byte)
            _BaseAluguelPercentual_vsh = Value
        End Set
    End Property

    Public Overridable Property Area_vsh() As Double
        Get
            Return _Area_vsh
        End Get
        Set(ByVal Value As Double)
            _Area_vsh = Value
        End Set
    End Property

    Public Overridable Property Frente_vsh() As Double
        Get
            Return _Frente_vsh
        End Get
        Set(ByVal Value As Double)
            _Frente_vsh = Value
        End Set
    End Property

    Public Overridable Property Profundidade_vsh() As Double
        Get
            Return _Profundidade_vsh
        End Get
        Set(ByVal Value As Double)
            _Profundidade_vsh = Value
        End Set
    End Property

    Public Overridable Property NumLocal_vsh() As Integer
        Get
            Return _NumLocal_vsh
        End Get
        Set(ByVal Value As Integer)
            _NumLocal_vsh = Value
        End Set
    End Property

    Public Overridable Property AluguelPercent_vsh() As Double
        Get
            Return _AluguelPercent_vsh
        End Get
        Set(ByVal Value As Double)
            _AluguelPercent_vsh = Value
        End Set
    End Property

    Public Overridable Property TipoReceitaInformada_vsh() As Byte
        Get
            Return _TipoReceitaInformada_vsh
        End Get
        Set(ByVal Value As Byte)
            _TipoReceitaInformada_vsh = Value
        End Set
    End Property

    Public Overridable Property ValBaseFPP_vsh() As Double
        Get
            Return _ValBaseFPP_vsh
        End Get
        Set(ByVal Value As Double)
            _ValBaseFPP_vsh = Value
        End Set
    End Property

    Public Overridable Property ValBaseCRD_vsh() As Double
        Get
            Return _ValBaseCRD_vsh
        End Get
        Set(ByVal Value As Double)
            _ValBaseCRD_vsh = Value
        End Set
    End Property

    Public Overridable Property ValPercenFPP_vsh() As Double
        Get
            Return _ValPercenFPP_vsh
        End Get
        Set(ByVal Value As Double)
            _ValPercenFPP_vsh = Value
        End Set
    End Property

#End Region

#Region " Nested DAO.Info for easy column names access and Fields type-safe access "

    '''<summary>
    '''Helper method that enables columns names access like ColumnNames().ColumnName, resulting in a cleaner and typo-safe source code when using columns names.
    '''</summary>
    Public Shadows Function ColumnNames() As _vendaShopping.vendaShoppingColumnNames
        ' The first call creates the object, and later calls return that same instance rather than
        ' a new one. Because of Shadows, a call made through a variable typed as Info does not
        ' reach this function, only one typed as this class or a subclass.
        If (ctn Is Nothing) Then
            ctn = New _vendaShopping.vendaShoppingColumnNames
        End If
        Return ctn
    End Function

#End Region

End Class
