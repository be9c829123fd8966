' Carries one record as nine typed values behind overridable pass-through properties, with no
' validation, defaulting or conversion anywhere. It is filled either one property at a time after
' the parameterless constructor, or all at once by the full constructor. ColumnNames hands out a
' column-name object of the _ManifestoEletronicoValePedagio type, built on first request and then
' reused by the same instance.
Option Explicit On
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes a COM class interface built from the public members, so early-bound COM clients
''' depend on their order. Adding, removing or reordering public members changes that interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ManifestoEletronicoValePedagioInfo
    Inherits Info
    ''' <summary>
    ''' The fields are Protected, so a derived class can write them directly and bypass any override
    ''' of the matching setter.
    ''' </summary>
    Protected _Num_mevp As Int32
    Protected _EmpresaMe_mevp As Int16
    Protected _NumMe_mevp As Int32
    Protected _CNPJForn_mevp As String
    ''' <summary>
    ''' Byte limits the stored code to 0 through 255.
    ''' </summary>
    Protected _TipoDocPagador_mevp As Byte
    Protected _DocumentoPagador_mevp As String
    Protected _NumeroComprovante_mevp As String
    Protected _TipoValePedagio_mevp As String
    Protected _ValorValePedagio_mevp As Double
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Values go through the Overridable properties rather than the fields, so a derived class's
    ''' setter override runs here, before that derived class's own constructor body has executed.
    ''' </summary>
    Public Sub New(ByVal Num_mevp As Int32, ByVal EmpresaMe_mevp As Int16, ByVal NumMe_mevp As Int32, ByVal CNPJForn_mevp As String, ByVal TipoDocPagador_mevp As Byte, ByVal DocumentoPagador_mevp As String, ByVal NumeroComprovante_mevp As String, ByVal TipoValePedagio_mevp As String, ByVal ValorValePedagio_mevp As Double)
        MyBase.New()
        Me.Num_mevp = Num_mevp
        Me.EmpresaMe_mevp = EmpresaMe_mevp
        Me.NumMe_mevp = NumMe_mevp
        Me.CNPJForn_mevp = CNPJForn_mevp
        Me.TipoDocPagador_mevp = TipoDocPagador_mevp
        Me.DocumentoPagador_mevp = DocumentoPagador_mevp
        Me.NumeroComprovante_mevp = NumeroComprovante_mevp
        Me.TipoValePedagio_mevp = TipoValePedagio_mevp
        Me.ValorValePedagio_mevp = ValorValePedagio_mevp
    End Sub
    Public Overridable Property Num_mevp() As Int32
        Get
            Return _Num_mevp
        End Get
        Set(ByVal Value As Int32)
            _Num_mevp = Value
        End Set
    End Property
    Public Overridable Property EmpresaMe_mevp() As Int16
        Get
            Return _EmpresaMe_mevp
        End Get
        Set(ByVal Value As Int16)
            _EmpresaMe_mevp = Value
        End Set
    End Property
    Public Overridable Property NumMe_mevp() As Int32
        Get
            Return _NumMe_mevp
        End Get
        Set(ByVal Value As Int32)
            _NumMe_mevp = Value
        End Set
    End Property
    Public Overridable Property CNPJForn_mevp() As String
        Get
            Return _CNPJForn_mevp
        End Get
        Set(ByVal Value As String)
            _CNPJForn_mevp = Value
        End Set
    End Property
    Public Overridable Property TipoDocPagador_mevp() As Byte
        Get
            Return _TipoDocPagador_mevp
        End Get
        Set(ByVal Value As Byte)
            _TipoDocPagador_mevp = Value
        End Set
    End Property
    Public Overridable Property DocumentoPagador_mevp() As String
        Get
            Return _DocumentoPagador_mevp
        End Get
        Set(ByVal Value As String)
            _DocumentoPagador_mevp = Value
        End Set
    End Property
    Public Overridable Property NumeroComprovante_mevp() As String
        Get
            Return _NumeroComprovante_mevp
        End Get
        Set(ByVal Value As String)
            _NumeroComprovante_mevp = Value
        End Set
    End Property
    Public Overridable Property TipoValePedagio_mevp() As String
        Get
            Return _TipoValePedagio_mevp
        End Get
        Set(ByVal Value As String)
            _TipoValePedagio_mevp = Value
        End Set
    End Property
    Public Overridable Property ValorValePedagio_mevp() As Double
        Get
            Return _ValorValePedagio_mevp
        End Get
        Set(ByVal Value As Double)
            _ValorValePedagio_mevp = Value
        End Set
    End Property
    Private _columnNames As _ManifestoEletronicoValePedagio.ManifestoEletronicoValePedagioColumnNames
    ''' <summary>
    ''' Shadows hides by name, so the call resolves by the variable's declared type. Only references
    ''' typed as this class reach this lazily created instance.
    ''' </summary>
    Public Shadows Function ColumnNames() As _ManifestoEletronicoValePedagio.ManifestoEletronicoValePedagioColumnNames
        ' The object is created on the first call, and every later call on this record returns the
        ' same instance.
        If _columnNames Is Nothing Then _columnNames = New _ManifestoEletronicoValePedagio.ManifestoEletronicoValePedagioColumnNames
        Return _columnNames
    End Function
End Class
