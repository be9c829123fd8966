' Carries one record of twelve values as a COM-visible object whose properties read and write
' private backing fields. The full constructor writes every value through the Overridable property
' setters. The empty constructor leaves the fields at their defaults for the caller to set one by
' one. ColumnNames supplies a per-instance _CapRHBancoHoras.CapRHBancoHorasColumnNames object,
' created on the first call and reused afterwards.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual exposes the public members to COM through an automatically generated dual interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CapRHBancoHorasInfo
    Inherits Info


    Private _NumSeq_CapRhBH As Int32
    Private _NumCapRh_CapRhBH As Int32
    Private _DataFolha_CapRhBH As DateTime
    Private _NumBhs_CapRhBH As Int32
    Private _TipoLanc_CapRhBH As Byte
    ''' <summary>
    ''' Quantidade and Anexos are the only nullable fields here; each starts as Nothing and holds a
    ''' value after its first assignment.
    ''' </summary>
    Private _Quantidade_CapRhBH As Double?
    Private _StatusBanco_CapRhBH As Byte
    Private _Anexos_CapRhBH As Byte?
    Private _UsrAlt_CapRhBH As String
    Private _DataAlt_CapRhBH As DateTime
    Private _HorasLanc_CapRhBH As Int32
    Private _MinutosLanc_CapRhBH As Byte

    ''' <summary>
    ''' Assigns through the Overridable properties, not the fields, so a derived class that
    ''' overrides a setter has its override run here, before that class's own constructor body.
    ''' Every parameter is non-nullable, so both nullable fields hold a value once this constructor
    ''' returns.
    ''' </summary>
    Public Sub New(NumSeq_CapRhBH As Int32, NumCapRh_CapRhBH As Int32, DataFolha_CapRhBH As DateTime, NumBhs_CapRhBH As Int32, TipoLanc_CapRhBH As Byte, Quantidade_CapRhBH As Double, StatusBanco_CapRhBH As Byte, Anexos_CapRhBH As Byte, UsrAlt_CapRhBH As String, DataAlt_CapRhBH As DateTime, HorasLanc_CapRhBH As Int32, MinutosLanc_CapRhBH As Byte)
        Me.NumSeq_CapRhBH = NumSeq_CapRhBH
        Me.NumCapRh_CapRhBH = NumCapRh_CapRhBH
        Me.DataFolha_CapRhBH = DataFolha_CapRhBH
        Me.NumBhs_CapRhBH = NumBhs_CapRhBH
        Me.TipoLanc_CapRhBH = TipoLanc_CapRhBH
        Me.Quantidade_CapRhBH = Quantidade_CapRhBH
        Me.StatusBanco_CapRhBH = StatusBanco_CapRhBH
        Me.Anexos_CapRhBH = Anexos_CapRhBH
        Me.UsrAlt_CapRhBH = UsrAlt_CapRhBH
        Me.DataAlt_CapRhBH = DataAlt_CapRhBH
        Me.HorasLanc_CapRhBH = HorasLanc_CapRhBH
        Me.MinutosLanc_CapRhBH = MinutosLanc_CapRhBH
    End Sub
    ''' <summary>
    ''' Leaves the numbers at 0, the dates at DateTime.MinValue, the strings at Nothing and both
    ''' nullable fields empty.
    ''' </summary>
    Public Sub New()
    End Sub


    Public Overridable Property NumSeq_CapRhBH() As Int32
        Get
            Return _NumSeq_CapRhBH
        End Get
        Set(ByVal value As Int32)
            _NumSeq_CapRhBH = value
        End Set
    End Property
    Public Overridable Property NumCapRh_CapRhBH() As Int32
        Get
            Return _NumCapRh_CapRhBH
        End Get
        Set(ByVal value As Int32)
            _NumCapRh_CapRhBH = value
        End Set
    End Property
    Public Overridable Property DataFolha_CapRhBH() As DateTime
        Get
            Return _DataFolha_CapRhBH
        End Get
        Set(ByVal value As DateTime)
            _DataFolha_CapRhBH = value
        End Set
    End Property
    Public Overridable Property NumBhs_CapRhBH() As Int32
        Get
            Return _NumBhs_CapRhBH
        End Get
        Set(ByVal value As Int32)
            _NumBhs_CapRhBH = value
        End Set
    End Property
    Public Overridable Property TipoLanc_CapRhBH() As Byte
        Get
            Return _TipoLanc_CapRhBH
        End Get
        Set(ByVal value As Byte)
            _TipoLanc_CapRhBH = value
        End Set
    End Property
    Public Overridable Property Quantidade_CapRhBH() As Double
        Get
            ' Unwraps the nullable field. After New() with no assignment this throws
            ' InvalidOperationException; after Quantidade_CapRhBH = 7.5 it returns 7.5.
            Return _Quantidade_CapRhBH.Value
        End Get
        Set(ByVal value As Double)
            _Quantidade_CapRhBH = value
        End Set
    End Property
    Public Overridable Property StatusBanco_CapRhBH() As Byte
        Get
            Return _StatusBanco_CapRhBH
        End Get
        Set(ByVal value As Byte)
            _StatusBanco_CapRhBH = value
        End Set
    End Property
    Public Overridable Property Anexos_CapRhBH() As Byte
        Get
            ' This uses the same unwrap as Quantidade_CapRhBH, so Anexos_CapRhBH must be assigned
            ' before it is read.
            Return _Anexos_CapRhBH.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_CapRhBH = value
        End Set
    End Property
    Public Overridable Property UsrAlt_CapRhBH() As String
        Get
            Return _UsrAlt_CapRhBH
        End Get
        Set(ByVal value As String)
            _UsrAlt_CapRhBH = value
        End Set
    End Property
    Public Overridable Property DataAlt_CapRhBH() As DateTime
        Get
            Return _DataAlt_CapRhBH
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_CapRhBH = value
        End Set
    End Property
    Public Overridable Property HorasLanc_CapRhBH() As Int32
        Get
            Return _HorasLanc_CapRhBH
        End Get
        Set(ByVal value As Int32)
            _HorasLanc_CapRhBH = value
        End Set
    End Property
    Public Overridable Property MinutosLanc_CapRhBH() As Byte
        Get
            Return _MinutosLanc_CapRhBH
        End Get
        Set(ByVal value As Byte)
            _MinutosLanc_CapRhBH = value
        End Set
    End Property

    ''' <summary>
    ''' A class-level Dim is Private; this field caches the column-names object for this instance
    ''' only.
    ''' </summary>
    Dim _columnNames As _CapRHBancoHoras.CapRHBancoHorasColumnNames
    Public Function ColumnNames() As _CapRHBancoHoras.CapRHBancoHorasColumnNames
        ' The object is created on the first call and reused afterwards, so repeated calls on one
        ' instance return the same object, while two instances each get their own.
        If (_columnNames Is Nothing) Then
            _columnNames = New _CapRHBancoHoras.CapRHBancoHorasColumnNames()
        End If
        Return _columnNames
    End Function

End Class
