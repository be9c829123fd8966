' Carries the values of one record as typed properties over private fields, with a column-names
' object created on first use. Values arrive either through the eight-argument constructor or one
' property at a time after the empty constructor; the constructor just routes each argument
' through its setter. No setter validates or transforms its value.
Option Explicit On

Imports System
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistoricoPrecoInsGeralInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Membros do TabelaInfo "

    Private _Num_hpig As Integer
    ''' <summary>
    ''' Both prices are Double and carry binary floating-point rounding; 0.1 plus 0.2 stored here
    ''' reads back as 0.30000000000000004.
    ''' </summary>
    Private _PrecoAnt_hpig As Double
    Private _PrecoPos_hpig As Double
    ''' <summary>
    ''' Left unset, this DateTime holds its type's default rather than an empty marker, because it
    ''' is not Nullable.
    ''' </summary>
    Private _DataAlt_hpig As DateTime
    Private _Origem_hpig As Byte
    Private _DescrOrigem_hpig As String
    Private _UsrAlt_hpig As String
    Private _CodIns_hpig As String

#End Region

#Region " Construtores "

    Public Sub New()

        MyBase.New()

    End Sub

    ''' <summary>
    ''' Arguments are assigned in declaration order through the overridable properties, so an
    ''' overriding setter in a derived class runs here too.
    ''' </summary>
    Public Sub New(Num_hpig As Integer, PrecoAnt_hpig As Double, PrecoPos_hpig As Double, DataAlt_hpig As DateTime, Origem_hpig As Byte, DescrOrigem_hpig As String, UsrAlt_hpig As String, CodIns_hpig As String)

        Me.Num_hpig = Num_hpig
        Me.PrecoAnt_hpig = PrecoAnt_hpig
        Me.PrecoPos_hpig = PrecoPos_hpig
        Me.DataAlt_hpig = DataAlt_hpig
        Me.Origem_hpig = Origem_hpig
        Me.DescrOrigem_hpig = DescrOrigem_hpig
        Me.UsrAlt_hpig = UsrAlt_hpig
        Me.CodIns_hpig = CodIns_hpig

    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Num_hpig() As Integer

        Get
            Return _Num_hpig
        End Get
        Set(value As Integer)
            _Num_hpig = value
        End Set
    End Property

    Public Overridable Property PrecoAnt_hpig() As Double

        Get
            Return _PrecoAnt_hpig
        End Get
        Set(value As Double)
            _PrecoAnt_hpig = value
        End Set
    End Property

    Public Overridable Property PrecoPos_hpig() As Double

        Get
            Return _PrecoPos_hpig
        End Get
        Set(value As Double)
            _PrecoPos_hpig = value
        End Set
    End Property

    Public Overridable Property DataAlt_hpig() As DateTime

        Get
            Return _DataAlt_hpig
        End Get
        Set(value As DateTime)
            _DataAlt_hpig = value
        End Set
    End Property

    Public Overridable Property Origem_hpig() As Byte

        Get
            Return _Origem_hpig
        End Get
        Set(value As Byte)
            _Origem_hpig = value
        End Set
    End Property

    Public Overridable Property DescrOrigem_hpig() As String

        Get
            Return _DescrOrigem_hpig
        End Get
        Set(value As String)
            _DescrOrigem_hpig = value
        End Set
    End Property

    Public Overridable Property UsrAlt_hpig() As String

        Get
            Return _UsrAlt_hpig
        End Get
        Set(value As String)
            _UsrAlt_hpig = value
        End Set
    End Property

    Public Overridable Property CodIns_hpig() As String

        Get
            Return _CodIns_hpig
        End Get
        Set(value As String)
            _CodIns_hpig = value
        End Set
    End Property

#End Region

#Region " Column Names "

    ''' <summary>
    ''' Built on the first request and reused from _names for the life of this object.
    ''' </summary>
    Public Function ColumnNames() As _HistoricoPrecoInsGeral.HistoricoPrecoInsGeralColumnNames
        If (_names Is Nothing) Then
            _names = New _HistoricoPrecoInsGeral.HistoricoPrecoInsGeralColumnNames
        End If
        Return _names
    End Function

    Private _names As _HistoricoPrecoInsGeral.HistoricoPrecoInsGeralColumnNames

#End Region

End Class
