' Holds the values of one ReajusteContrato record as an Info-derived data object, with a private
' backing field and an overridable property per column. The full constructor assigns every field
' through the setters; after New() the nullable Retro and creation-date fields are empty and their
' getters throw until set. ColumnNames lazily creates and caches one ReajusteContratoColumnNames
' object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU
Imports Talledex.UAU.Infra

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ReajusteContrato


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReajusteContratoInfo
    Inherits Info
    Private _Empresa_rc As Short
    Private _Contrato_rc As Integer
    Private _Cod_rc As Short
    ''' <summary>
    ''' Nullable Byte and DateTime: empty after New(), and the properties over them expose no way to
    ''' test for that.
    ''' </summary>
    Private _Retro_rc As Byte?
    Private _Freq_rc As [String]
    Private _DtCriacao_rc As DateTime?
    Private _Quem_rc As [String]

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every argument is non-nullable and routed through the setters, so all fields, the nullable
    ''' ones included, hold values afterwards.
    ''' </summary>
    Public Sub New(Empresa_rc As Short, Contrato_rc As Integer, Cod_rc As Short, Retro_rc As Byte, Freq_rc As [String], _
            DtCriacao_rc As DateTime, Quem_rc As [String])
        Me.Empresa_rc = Empresa_rc
        Me.Contrato_rc = Contrato_rc
        Me.Cod_rc = Cod_rc
        Me.Retro_rc = Retro_rc
        Me.Freq_rc = Freq_rc
        Me.DtCriacao_rc = DtCriacao_rc
        Me.Quem_rc = Quem_rc
    End Sub

    Public Overridable Property [Empresa_rc]() As Short
        Get
            Return Me._Empresa_rc
        End Get
        Set
            Me._Empresa_rc = value
        End Set
    End Property

    Public Overridable Property [Contrato_rc]() As Integer
        Get
            Return Me._Contrato_rc
        End Get
        Set
            Me._Contrato_rc = value
        End Set
    End Property

    Public Overridable Property [Cod_rc]() As Short
        Get
            Return Me._Cod_rc
        End Get
        Set
            Me._Cod_rc = value
        End Set
    End Property

    Public Overridable Property [Retro_rc]() As Byte
        Get
            ' Throws InvalidOperationException when Retro_rc was never assigned; DtCriacao_rc
            ' below behaves the same way.
            Return Me._Retro_rc.Value
        End Get
        Set
            Me._Retro_rc = value
        End Set
    End Property

    Public Overridable Property [Freq_rc]() As [String]
        Get
            Return Me._Freq_rc
        End Get
        Set
            Me._Freq_rc = value
        End Set
    End Property

    Public Overridable Property [DtCriacao_rc]() As DateTime
        Get
            Return Me._DtCriacao_rc.Value
        End Get
        Set
            Me._DtCriacao_rc = value
        End Set
    End Property

    Public Overridable Property [Quem_rc]() As [String]
        Get
            Return Me._Quem_rc
        End Get
        Set
            Me._Quem_rc = value
        End Set
    End Property


    Private clq As ReajusteContratoColumnNames
    Public Function ColumnNames() As ReajusteContratoColumnNames
        ' Created only on the first call, so later calls on the same instance return the same
        ' object.
        If clq Is Nothing Then
            clq = New ReajusteContratoColumnNames()
        End If
        Return clq
    End Function

End Class
