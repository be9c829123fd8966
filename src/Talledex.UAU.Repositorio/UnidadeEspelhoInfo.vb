' Holds one record's values as a property bag of twelve fields, each behind an overridable
' property that returns or assigns the field directly. Values arrive either one property at a time
' after the empty constructor or all at once through the full constructor, which calls the same
' setters. One field is nullable while its property is a plain DateTime, which Option Strict Off
' allows by converting implicitly in both directions. ColumnNames lazily creates and caches a
' column-name object from the DAL.
Option Strict Off
Option Explicit On
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual builds the COM interface from public members in declaration order, so member order is
''' part of the contract with early-bound COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidadeEspelhoInfo
    Inherits Info
    Private _Empresa_une As Int16
    Private _Num_une As Int32
    Private _NumProd_une As Int32
    Private _Caminho_une As String
    Private _DataCad_une As DateTime
    Private _UsrCad_une As String
    Private _ChaveIcone_une As String
    Private _TamIcone_une As Byte
    Private _Descr_une As String
    Private _StatusUnid_une As String
    Private _DataImg_une As DateTime
    ''' <summary>
    ''' The only nullable field; it is empty only after the empty constructor and gains a value on
    ''' any assignment.
    ''' </summary>
    Private _DataImgPortal_une As Nullable(Of DateTime)

    ''' <summary>
    ''' Every field keeps its type default, and DataImgPortal_une stays empty until set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Date is the VB alias for DateTime, so these parameters match the field types; the portal
    ''' date parameter is not nullable, so this constructor always fills that field.
    ''' </summary>
    Public Sub New(ByVal Empresa_une As Int16,
                   ByVal Num_une As Int32,
                   ByVal NumProd_une As Int32,
                   ByVal Caminho_une As String,
                   ByVal DataCad_une As Date,
                   ByVal UsrCad_une As String,
                   ByVal ChaveIcone_une As String,
                   ByVal TamIcone_une As Byte,
                   ByVal Descr_une As String,
                   ByVal StatusUnid_une As String,
                   ByVal DataImg_une As Date,
                   ByVal DataImgPortal_une As Date)

        ' Goes through the overridable setters, so a subclass override runs here before the
        ' subclass constructor body.
        Me.Empresa_une = Empresa_une
        Me.Num_une = Num_une
        Me.NumProd_une = NumProd_une
        Me.Caminho_une = Caminho_une
        Me.DataCad_une = DataCad_une
        Me.UsrCad_une = UsrCad_une
        Me.ChaveIcone_une = ChaveIcone_une
        Me.TamIcone_une = TamIcone_une
        Me.Descr_une = Descr_une
        Me.StatusUnid_une = StatusUnid_une
        Me.DataImg_une = DataImg_une
        Me.DataImgPortal_une = DataImgPortal_une

    End Sub

    Overridable Property Empresa_une() As Int16
        Get
            Return _Empresa_une
        End Get
        Set(ByVal Value As Int16)
            _Empresa_une = Value
        End Set
    End Property

    Overridable Property Num_une() As Int32
        Get
            Return _Num_une
        End Get
        Set(ByVal Value As Int32)
            _Num_une = Value
        End Set
    End Property

    Overridable Property NumProd_une() As Int32
        Get
            Return _NumProd_une
        End Get
        Set(ByVal Value As Int32)
            _NumProd_une = Value
        End Set
    End Property

    Overridable Property Caminho_une() As String
        Get
            Return _Caminho_une
        End Get
        Set(ByVal Value As String)
            _Caminho_une = Value
        End Set
    End Property

    Overridable Property DataCad_une() As DateTime
        Get
            Return _DataCad_une
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_une = Value
        End Set
    End Property

    Overridable Property UsrCad_une() As String
        Get
            Return _UsrCad_une
        End Get
        Set(ByVal Value As String)
            _UsrCad_une = Value
        End Set
    End Property

    Overridable Property ChaveIcone_une() As String
        Get
            Return _ChaveIcone_une
        End Get
        Set(ByVal Value As String)
            _ChaveIcone_une = Value
        End Set
    End Property

    Overridable Property TamIcone_une() As Byte
        Get
            Return _TamIcone_une
        End Get
        Set(ByVal Value As Byte)
            _TamIcone_une = Value
        End Set
    End Property

    Overridable Property Descr_une() As String
        Get
            Return _Descr_une
        End Get
        Set(ByVal Value As String)
            _Descr_une = Value
        End Set
    End Property

    Overridable Property StatusUnid_une() As String
        Get
            Return _StatusUnid_une
        End Get
        Set(ByVal Value As String)
            _StatusUnid_une = Value
        End Set
    End Property

    Overridable Property DataImg_une() As DateTime
        Get
            Return _DataImg_une
        End Get
        Set(ByVal Value As DateTime)
            _DataImg_une = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading before any assignment on an empty-constructed instance converts an empty nullable to
    ''' DateTime, which raises InvalidOperationException.
    ''' </summary>
    Overridable Property DataImgPortal_une() As DateTime
        Get
            Return _DataImgPortal_une
        End Get
        Set(ByVal Value As DateTime)
            _DataImgPortal_une = Value
        End Set
    End Property

    ''' <summary>
    ''' Per-instance cache for ColumnNames, Nothing until first requested.
    ''' </summary>
    Private crn As _UnidadeEspelho.UnidadeEspelhoColumnNames

    ''' <summary>
    ''' First call creates the column-name object; later calls return the cached one.
    ''' </summary>
    Public Function ColumnNames() As _UnidadeEspelho.UnidadeEspelhoColumnNames
        If crn Is Nothing Then
            crn = New _UnidadeEspelho.UnidadeEspelhoColumnNames()
        End If
        Return crn
    End Function

End Class
