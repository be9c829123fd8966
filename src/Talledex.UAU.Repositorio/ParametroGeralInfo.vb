' Carries one general parameter entry as a COM-visible object that derives from Info and
' implements IParametroGeralInfo. Each public property has an _Ipgr suffix, implements the
' matching interface member, and reads and writes a private field directly. The eight-argument
' constructor fills every field except the value string, which callers supply through Valor_Ipgr.
' ColumnNames lazily builds and caches a column-names object from the ParametroGeral contract.
Option Explicit On
Imports Talledex.UAU.DAL
Imports System
Imports _ParametroGeral = Talledex.UAU.ContratoFolha.ParametroGeral
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes a generated COM interface for the class alongside the IParametroGeralInfo
''' implementation.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParametroGeralInfo
Inherits Info
Implements IParametroGeralInfo

#Region "Atributos"
Private _NumCons_pgr As Int32
Private _Parametro_pgr As String
Private _Tipo_pgr As Byte
Private _Descr_pgr As String
Private _IntExtCons_pgr As Byte
''' <summary>
''' _Valor lacks the _pgr suffix of the other fields, but it is the field that Valor_Ipgr reads and
''' writes.
''' </summary>
Private _Valor As String
Private _ConsParam_pgr As Byte
Private _Restrito_pgr As Boolean
Private _MultiSelecao_pgr As Boolean
'Acesso a colunas
Private cer As _ParametroGeral.ParametroGeralColumnNames
#End Region

''' <summary>
''' This constructor leaves the strings as Nothing, the numbers at zero and both Booleans False.
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' There is no parameter for the value string, so after this constructor _Valor still holds
''' whatever Valor_Ipgr returns at that point. For this class, that is Nothing.
''' </summary>
Public Sub New(
        ByVal NumCons_pgr As Int32 _
        , ByVal Parametro_pgr As String _
        , ByVal Tipo_pgr As Byte _
        , ByVal Descr_pgr As String _
        , ByVal IntExtCons_pgr As Byte _
        , ByVal ConsParam_pgr As Byte _
        , ByVal Restrito_pgr As Boolean _
        , ByVal MultiSelecao_pgr As Boolean _
        )
    ' The assignments go through the interface-implementing Overridable properties, so overrides
    ' in subclasses take part in construction.
    NumCons_Ipgr = NumCons_pgr
    Parametro_Ipgr = Parametro_pgr
    Tipo_Ipgr = Tipo_pgr
    Descr_Ipgr = Descr_pgr
    IntExtCons_Ipgr = IntExtCons_pgr
    Valor_Ipgr = Valor_Ipgr
    ConsParam_Ipgr = ConsParam_pgr
    Restrito_Ipgr = Restrito_pgr
    MultiSelecao_Ipgr = MultiSelecao_pgr
End Sub

#Region " Propriedades "

Public Overridable Property NumCons_Ipgr() As Int32 Implements IParametroGeralInfo.NumCons_Ipgr
    Get
        Return _NumCons_pgr
    End Get
    Set(ByVal Value As Int32)

        _NumCons_pgr = Value
    End Set
End Property


Public Overridable Property Parametro_Ipgr() As String Implements IParametroGeralInfo.Parametro_Ipgr
    Get
        Return _Parametro_pgr
    End Get
    Set(ByVal Value As String)

        _Parametro_pgr = Value
    End Set
End Property

Public Overridable Property Tipo_Ipgr() As Byte Implements IParametroGeralInfo.Tipo_Ipgr
    Get
        Return _Tipo_pgr
    End Get
    Set(ByVal Value As Byte)

        _Tipo_pgr = Value
    End Set
End Property


Public Overridable Property Descr_Ipgr() As String Implements IParametroGeralInfo.Descr_Ipgr
    Get
        Return _Descr_pgr
    End Get
    Set(ByVal Value As String)

        _Descr_pgr = Value
    End Set
End Property


Public Overridable Property IntExtCons_Ipgr() As Byte Implements IParametroGeralInfo.IntExtCons_Ipgr
    Get
        Return _IntExtCons_pgr
    End Get
    Set(ByVal Value As Byte)

        _IntExtCons_pgr = Value
    End Set
End Property


''' <summary>
''' This property is the only way to fill the value string, since no constructor argument carries
''' it.
''' </summary>
Public Overridable Property Valor_Ipgr() As String Implements IParametroGeralInfo.Valor_Ipgr
    Get
        Return _Valor
    End Get
    Set(ByVal Value As String)
        _Valor = Value
    End Set
End Property

Public Overridable Property ConsParam_Ipgr() As Byte Implements IParametroGeralInfo.ConsParam_Ipgr
    Get
        Return _ConsParam_pgr
    End Get
    Set(ByVal Value As Byte)

        _ConsParam_pgr = Value
    End Set
End Property


Public Overridable Property Restrito_Ipgr() As Boolean Implements IParametroGeralInfo.Restrito_Ipgr
    Get
        Return _Restrito_pgr
    End Get
    Set(ByVal Value As Boolean)

        _Restrito_pgr = Value
    End Set
End Property


Public Overridable Property MultiSelecao_Ipgr() As Boolean Implements IParametroGeralInfo.MultiSelecao_Ipgr
    Get
        Return _MultiSelecao_pgr
    End Get
    Set(ByVal Value As Boolean)

        _MultiSelecao_pgr = Value
    End Set
End Property

#End Region
''' <summary>
''' cer is created on first use, and later calls return the same instance.
''' </summary>
Public Function ColumnNames() As _ParametroGeral.ParametroGeralColumnNames
    If cer Is Nothing Then
        cer = New _ParametroGeral.ParametroGeralColumnNames
    End If
    Return cer
End Function
End Class
