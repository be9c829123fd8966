' Holds the values of one ReajusteContratoHist record as an Info-derived data object, with a
' private backing field and an overridable property per column. The full constructor fills every
' field through the property setters, while New() leaves the nullable fields empty, so their
' getters throw until they are set. ColumnNames lazily builds and keeps one
' ReajusteContratoHistColumnNames object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU
Imports Talledex.UAU.Infra

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ReajusteContratoHist


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReajusteContratoHistInfo
    Inherits Info
    ''' <summary>
    ''' Fields are Private, so even a derived class can only reach them through the properties and
    ''' cannot tell an empty nullable field from a set one without catching the getter's exception.
    ''' </summary>
    Private _Empresa_rcHist As Short
    Private _Contrato_rcHist As Integer
    Private _NumHist_rchist As Integer
    Private _Cod_rcHist As Short
    ''' <summary>
    ''' Retro and creation date are nullable; they stay empty after New() until assigned.
    ''' </summary>
    Private _Retro_rcHist As Byte?
    Private _Freq_rcHist As [String]
    Private _DtCriacao_rcHist As DateTime?
    Private _Quem_rcHist As [String]

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments are non-nullable and go through the setters, so Retro_rcHist and DtCriacao_rcHist
    ''' always hold a value afterwards.
    ''' </summary>
    Public Sub New(Empresa_rcHist As Short, Contrato_rcHist As Integer, NumHist_rchist As Integer, Cod_rcHist As Short, Retro_rcHist As Byte, _
            Freq_rcHist As [String], DtCriacao_rcHist As DateTime, Quem_rcHist As [String])
        Me.Empresa_rcHist = Empresa_rcHist
        Me.Contrato_rcHist = Contrato_rcHist
        Me.NumHist_rchist = NumHist_rchist
        Me.Cod_rcHist = Cod_rcHist
        Me.Retro_rcHist = Retro_rcHist
        Me.Freq_rcHist = Freq_rcHist
        Me.DtCriacao_rcHist = DtCriacao_rcHist
        Me.Quem_rcHist = Quem_rcHist
    End Sub

    Public Overridable Property [Empresa_rcHist]() As Short
        Get
            Return Me._Empresa_rcHist
        End Get
        Set
            Me._Empresa_rcHist = value
        End Set
    End Property

    Public Overridable Property [Contrato_rcHist]() As Integer
        Get
            Return Me._Contrato_rcHist
        End Get
        Set
            Me._Contrato_rcHist = value
        End Set
    End Property

    Public Overridable Property [NumHist_rchist]() As Integer
        Get
            Return Me._NumHist_rchist
        End Get
        Set
            Me._NumHist_rchist = value
        End Set
    End Property

    Public Overridable Property [Cod_rcHist]() As Short
        Get
            Return Me._Cod_rcHist
        End Get
        Set
            Me._Cod_rcHist = value
        End Set
    End Property

    Public Overridable Property [Retro_rcHist]() As Byte
        Get
            ' Value on an empty Byte? throws InvalidOperationException instead of returning 0.
            Return Me._Retro_rcHist.Value
        End Get
        Set
            Me._Retro_rcHist = value
        End Set
    End Property

    Public Overridable Property [Freq_rcHist]() As [String]
        Get
            Return Me._Freq_rcHist
        End Get
        Set
            Me._Freq_rcHist = value
        End Set
    End Property

    Public Overridable Property [DtCriacao_rcHist]() As DateTime
        Get
            ' Same as Retro_rcHist: throws when never set, instead of yielding DateTime.MinValue.
            Return Me._DtCriacao_rcHist.Value
        End Get
        Set
            Me._DtCriacao_rcHist = value
        End Set
    End Property

    Public Overridable Property [Quem_rcHist]() As [String]
        Get
            Return Me._Quem_rcHist
        End Get
        Set
            Me._Quem_rcHist = value
        End Set
    End Property


    Private clp As ReajusteContratoHistColumnNames
    Public Function ColumnNames() As ReajusteContratoHistColumnNames
        ' Built on first call and then reused for the life of this instance.
        If clp Is Nothing Then
            clp = New ReajusteContratoHistColumnNames()
        End If
        Return clp
    End Function

End Class
