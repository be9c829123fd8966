' Holds one row linking a service-call number to a process installment as an in-memory record,
' with each private field behind an overridable property. Values come either from the setters
' after the empty constructor or from the full constructor, which passes every argument through
' those setters. No field is nullable, so every property can be read at any time and returns type
' defaults until assigned. ColumnNames lazily provides the data layer's typed column-name helper.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual publishes all public members, inherited ones included, as a dual COM interface, so
''' member changes alter what early-bound COM clients bind to.
''' </summary>
<Runtime.InteropServices.ClassInterfaceAttribute(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AtendimentoParcProcInfo
    Inherits Info

#Region " Declaração de Variaveis "

    ''' <summary>
    ''' Private storage means derived classes can only reach these values through the overridable
    ''' properties.
    ''' </summary>
    Private _NumAtd_app As Integer
    Private _Num_app As Integer
    Private _EmpresaParcProc_app As Int16
    Private _ObraParcProc_app As String
    Private _NumProc_app As Integer
    Private _NumParcProc_app As Integer
    Private _DataCad_app As DateTime
    Private _UsrCad_app As String
    ''' <summary>
    ''' A Byte code that holds only 0 to 255.
    ''' </summary>
    Private _Origem_app As Byte

#End Region


#Region " Definição do Esquema "


#End Region
#Region " Construtores "

    ''' <summary>
    ''' Leaves the numbers, including EmpresaParcProc_app and Origem_app, at 0, the strings at
    ''' Nothing, and DataCad_app at DateTime.MinValue.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every argument goes through an overridable setter, so overrides in a derived class run
    ''' during construction. The first parameter is NumAtd_app, not Num_app, which matters for
    ''' positional callers.
    ''' </summary>
    Public Sub New(ByVal NumAtd_app As Integer, ByVal Num_app As Integer, ByVal EmpresaParcProc_app As Int16, ByVal ObraParcProc_app As String, ByVal NumProc_app As Integer, ByVal NumParcProc_app As Integer, ByVal DataCad_app As DateTime, ByVal UsrCad_app As String, ByVal Origem_app As Byte)
        Me.NumAtd_app = NumAtd_app
        Me.Num_app = Num_app
        Me.EmpresaParcProc_app = EmpresaParcProc_app
        Me.ObraParcProc_app = ObraParcProc_app
        Me.NumProc_app = NumProc_app
        Me.NumParcProc_app = NumParcProc_app
        Me.DataCad_app = DataCad_app
        Me.UsrCad_app = UsrCad_app
        Me.Origem_app = Origem_app
    End Sub

#End Region


#Region " Propriedades "

    Public Overridable Property NumAtd_app() As Integer
        Get
            Return _NumAtd_app
        End Get
        Set(ByVal Value As Integer)
            _NumAtd_app = Value
        End Set
    End Property

    Public Overridable Property Num_app() As Integer
        Get
            Return _Num_app
        End Get
        Set(ByVal Value As Integer)
            _Num_app = Value
        End Set
    End Property

    'Empresa Parcelamento Processo
    Public Overridable Property EmpresaParcProc_app() As Int16
        Get
            ' Returns 0 on a record made with New() when no company has been assigned, since the
            ' field is a plain Int16.
            Return _EmpresaParcProc_app
        End Get
        Set(ByVal Value As Int16)
            _EmpresaParcProc_app = Value
        End Set
    End Property

    'Obra Parcelamento Processo
    Public Overridable Property ObraParcProc_app() As String
        Get
            Return _ObraParcProc_app
        End Get
        Set(ByVal Value As String)
            _ObraParcProc_app = Value
        End Set
    End Property

    Public Overridable Property NumProc_app() As Integer
        Get
            Return _NumProc_app
        End Get
        Set(ByVal Value As Integer)
            _NumProc_app = Value
        End Set
    End Property

    Public Overridable Property NumParcProc_app() As Integer
        Get
            Return _NumParcProc_app
        End Get
        Set(ByVal Value As Integer)
            _NumParcProc_app = Value
        End Set
    End Property

    Public Overridable Property DataCad_app() As DateTime
        Get
            ' Reads DateTime.MinValue if DataCad_app was never set. Callers cannot tell an unset
            ' date from that value.
            Return _DataCad_app
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_app = Value
        End Set
    End Property

    Public Overridable Property UsrCad_app() As String
        Get
            Return _UsrCad_app
        End Get
        Set(ByVal Value As String)
            _UsrCad_app = Value
        End Set
    End Property

    Public Overridable Property Origem_app() As Byte
        Get
            Return _Origem_app
        End Get
        Set(ByVal Value As Byte)
            _Origem_app = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ' Esta propriedade fornece nomes fortemente tipados para as colunas, para 
    ' serem usados em classes de filtro e ordenação
    Private _colNomes As _AtendimentoParcProc.AtendimentoParcProcColumnNames
    ''' <summary>
    ''' Creates the helper once per instance and caches it in _colNomes for every later call.
    ''' </summary>
    Public Function ColumnNames() As _AtendimentoParcProc.AtendimentoParcProcColumnNames
        If _colNomes Is Nothing Then
            _colNomes = New _AtendimentoParcProc.AtendimentoParcProcColumnNames
        End If
        Return _colNomes
    End Function
#End Region

End Class
