' Stores the six values of one HistoricoPadrao record on an Info subclass, exposed to COM through
' an automatically generated dual class interface, with no validation. Only Anexos_Cger is
' Nullable-backed, so it alone throws InvalidOperationException on read before assignment.
' ColumnNames lazily caches one companion object per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class HistoricoPadraoInfo
    Inherits Info

#Region " Construtores "

    ''' <summary>
    ''' Leaves Anexos_Cger empty and the other fields at their defaults: Nothing, 0 or
    ''' DateTime.MinValue.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns each argument through its Overridable setter, so Anexos_Cger becomes readable and
    ''' subclass setter overrides run during construction.
    ''' </summary>
    Public Sub New(Codigo_cger As String, Desc_cger As String, Anexos_Cger As Byte, UsrCad_cger As String, DataCad_cger As DateTime, Tipo_cger As Byte)

        Me.Codigo_cger = Codigo_cger
        Me.Desc_cger = Desc_cger
        Me.Anexos_Cger = Anexos_Cger
        Me.UsrCad_cger = UsrCad_cger
        Me.DataCad_cger = DataCad_cger
        Me.Tipo_cger = Tipo_cger

    End Sub

#End Region

#Region " Propriedades "

    Private _Codigo_cger As String
    Public Overridable Property Codigo_cger() As String
        Get
            Return _Codigo_cger
        End Get
        Set(ByVal Value As String)
            _Codigo_cger = Value
        End Set
    End Property

    Private _Desc_cger As String
    Public Overridable Property Desc_cger() As String
        Get
            Return _Desc_cger
        End Get
        Set(ByVal Value As String)
            _Desc_cger = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns .Value and throws while empty. The setter always stores a present value,
    ''' so assigning 0 makes it read 0.
    ''' </summary>
    Private _Anexos_Cger As Nullable(Of Byte)
    Public Overridable Property Anexos_Cger() As Byte
        Get
            Return _Anexos_Cger.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_Cger = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Private _UsrCad_cger As String
    Public Overridable Property UsrCad_cger() As String
        Get
            Return _UsrCad_cger
        End Get
        Set(ByVal Value As String)
            _UsrCad_cger = Value
        End Set
    End Property

    Private _DataCad_cger As DateTime
    Public Overridable Property DataCad_cger() As DateTime
        Get
            Return _DataCad_cger
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_cger = Value
        End Set
    End Property

    Private _Tipo_cger As Byte
    Public Overridable Property Tipo_cger() As Byte
        Get
            Return _Tipo_cger
        End Get
        Set(ByVal Value As Byte)
            _Tipo_cger = Value
        End Set
    End Property

#End Region

#Region " Column Names "

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _HistoricoPadrao.HistoricoPadraoColumnNames

    ''' <summary>
    ''' Builds the companion object once per instance and returns the cached reference afterwards.
    ''' </summary>
    Public Function ColumnNames() As _HistoricoPadrao.HistoricoPadraoColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _HistoricoPadrao.HistoricoPadraoColumnNames()
        End If

        Return _ColumnNames

    End Function
#End Region

End Class
