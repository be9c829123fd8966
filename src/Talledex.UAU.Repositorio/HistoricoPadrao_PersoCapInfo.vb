' Holds one record's values as typed, overridable properties over protected fields, plus a
' column-names object built on first use. Callers either use the empty constructor and set
' properties one at a time, or pass all nine values at once. Both paths end in the same fields.
' ColumnNames creates its helper on the first call and returns that same instance afterwards, so
' no call order is required.
Option Explicit On

Imports System
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes COM generate a dual interface from the public members, so COM clients bind to
''' their order and signatures; reordering or renaming properties changes what those clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistoricoPadrao_PersoCapInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Membros do TabelaInfo "

    ''' <summary>
    ''' The fields are Protected, so a derived class can write them directly and bypass any override
    ''' of the matching property.
    ''' </summary>
    Protected _CodigoCger_CgerPer As String
    Protected _EmpresaPer_CgerPer As Short
    Protected _CapPer_CgerPer As String
    Protected _ProvRealPer_CgerPer As String
    Protected _EtapaPer_CgerPer As String
    Protected _CredDebPer_CgerPer As String
    Protected _CodIdPer_CgerPer As Long
    Protected _AnoPer_CgerPer As Short
    ''' <summary>
    ''' Byte holds only 0 to 255, and nothing here checks a value beyond what the conversion to Byte
    ''' itself enforces.
    ''' </summary>
    Protected _TipoCger_CgerPer As Byte

#End Region

#Region " Construtores "

    Public Sub New()

        MyBase.New()

    End Sub

    ''' <summary>
    ''' Every value goes through its overridable property setter rather than straight to a field, so
    ''' a derived class that overrides a property has its setter run during construction, before its
    ''' own constructor body.
    ''' </summary>
    Public Sub New(CodigoCger_CgerPer As String, EmpresaPer_CgerPer As Short, CapPer_CgerPer As String, _
    ProvRealPer_CgerPer As String, EtapaPer_CgerPer As String, CredDebPer_CgerPer As String, _
    CodIdPer_CgerPer As Long, AnoPer_CgerPer As Short, TipoCger_CgerPer As Byte)

        Me.CodigoCger_CgerPer = CodigoCger_CgerPer
        Me.EmpresaPer_CgerPer = EmpresaPer_CgerPer
        Me.CapPer_CgerPer = CapPer_CgerPer
        Me.ProvRealPer_CgerPer = ProvRealPer_CgerPer
        Me.EtapaPer_CgerPer = EtapaPer_CgerPer
        Me.CredDebPer_CgerPer = CredDebPer_CgerPer
        Me.CodIdPer_CgerPer = CodIdPer_CgerPer
        Me.AnoPer_CgerPer = AnoPer_CgerPer
        Me.TipoCger_CgerPer = TipoCger_CgerPer

    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property CodigoCger_CgerPer() As String

        Get
            Return _CodigoCger_CgerPer
        End Get
        Set(value As String)
            _CodigoCger_CgerPer = value
        End Set
    End Property

    Public Overridable Property EmpresaPer_CgerPer() As Short

        Get
            Return _EmpresaPer_CgerPer
        End Get
        Set(value As Short)
            _EmpresaPer_CgerPer = value
        End Set
    End Property

    Public Overridable Property CapPer_CgerPer() As String

        Get
            Return _CapPer_CgerPer
        End Get
        Set(value As String)
            _CapPer_CgerPer = value
        End Set
    End Property

    Public Overridable Property ProvRealPer_CgerPer() As String

        Get
            Return _ProvRealPer_CgerPer
        End Get
        Set(value As String)
            _ProvRealPer_CgerPer = value
        End Set
    End Property

    Public Overridable Property EtapaPer_CgerPer() As String

        Get
            Return _EtapaPer_CgerPer
        End Get
        Set(value As String)
            _EtapaPer_CgerPer = value
        End Set
    End Property

    Public Overridable Property CredDebPer_CgerPer() As String

        Get
            Return _CredDebPer_CgerPer
        End Get
        Set(value As String)
            _CredDebPer_CgerPer = value
        End Set
    End Property

    Public Overridable Property CodIdPer_CgerPer() As Long

        Get
            Return _CodIdPer_CgerPer
        End Get
        Set(value As Long)
            _CodIdPer_CgerPer = value
        End Set
    End Property

    Public Overridable Property AnoPer_CgerPer() As Short

        Get
            Return _AnoPer_CgerPer
        End Get
        Set(value As Short)
            _AnoPer_CgerPer = value
        End Set
    End Property

    Public Overridable Property TipoCger_CgerPer() As Byte

        Get
            Return _TipoCger_CgerPer
        End Get
        Set(value As Byte)
            _TipoCger_CgerPer = value
        End Set
    End Property

#End Region

#Region " Column Names "

    ''' <summary>
    ''' Creates the column-names object on the first call and caches it in _names, so later calls on
    ''' the same instance return that object; each Info instance gets its own.
    ''' </summary>
    Public Function ColumnNames() As _HistoricoPadrao_PersoCap.HistoricoPadrao_PersoCapColumnNames
        If (_names Is Nothing) Then
            _names = New _HistoricoPadrao_PersoCap.HistoricoPadrao_PersoCapColumnNames
        End If
        Return _names
    End Function

    Private _names As _HistoricoPadrao_PersoCap.HistoricoPadrao_PersoCapColumnNames

#End Region

End Class
