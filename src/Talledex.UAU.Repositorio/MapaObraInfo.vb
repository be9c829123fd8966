' Carries one record of six values behind overridable pass-through properties, with a
' parameterless constructor and one that sets all six. ColumnNames lazily builds and keeps one
' _MapaObra column-name object per instance.
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MapaObraInfo
    Inherits Info
    ''' <summary>
    ''' The fields are Private, so derived classes can reach them only through the Overridable
    ''' properties.
    ''' </summary>
    Private _Empresa_mpobr As Int16
    Private _Obra_mpobr As String
    Private _NumMpj_mpobr As Int32
    Private _Tipo_mpobr As Byte
    ''' <summary>
    ''' A plain DateTime, so an instance where DataCad_mpobr was never set reads as
    ''' DateTime.MinValue rather than throwing.
    ''' </summary>
    Private _DataCad_mpobr As System.DateTime
    Private _UsrCad_mpobr As String
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Values are stored unchanged through the properties: Nothing passed for DataCad_mpobr becomes
    ''' DateTime.MinValue, and Nothing strings stay Nothing.
    ''' </summary>
    Public Sub New(ByVal Empresa_mpobr As Int16, ByVal Obra_mpobr As String, ByVal NumMpj_mpobr As Int32, ByVal Tipo_mpobr As Byte, ByVal DataCad_mpobr As DateTime, ByVal UsrCad_mpobr As String)
        MyBase.New()
        Me.Empresa_mpobr = Empresa_mpobr
        Me.Obra_mpobr = Obra_mpobr
        Me.NumMpj_mpobr = NumMpj_mpobr
        Me.Tipo_mpobr = Tipo_mpobr
        Me.DataCad_mpobr = DataCad_mpobr
        Me.UsrCad_mpobr = UsrCad_mpobr
    End Sub
    Public Overridable Property Empresa_mpobr() As Int16
        Get
            Return _Empresa_mpobr
        End Get
        Set(ByVal Value As Int16)
            _Empresa_mpobr = Value
        End Set
    End Property
    Public Overridable Property Obra_mpobr() As String
        Get
            Return _Obra_mpobr
        End Get
        Set(ByVal Value As String)
            _Obra_mpobr = Value
        End Set
    End Property
    Public Overridable Property NumMpj_mpobr() As Int32
        Get
            Return _NumMpj_mpobr
        End Get
        Set(ByVal Value As Int32)
            _NumMpj_mpobr = Value
        End Set
    End Property
    Public Overridable Property Tipo_mpobr() As Byte
        Get
            Return _Tipo_mpobr
        End Get
        Set(ByVal Value As Byte)
            _Tipo_mpobr = Value
        End Set
    End Property
    Public Overridable Property DataCad_mpobr() As System.DateTime
        Get
            Return _DataCad_mpobr
        End Get
        Set(ByVal Value As System.DateTime)
            _DataCad_mpobr = Value
        End Set
    End Property
    Public Overridable Property UsrCad_mpobr() As String
        Get
            Return _UsrCad_mpobr
        End Get
        Set(ByVal Value As String)
            _UsrCad_mpobr = Value
        End Set
    End Property
    Private _columnNames As _MapaObra.MapaObraColumnNames
    Public Shadows Function ColumnNames() As _MapaObra.MapaObraColumnNames
        ' Created on the first call; every later call on the same instance returns that object.
        If _columnNames Is Nothing Then _columnNames = New _MapaObra.MapaObraColumnNames
        Return _columnNames
    End Function
End Class
