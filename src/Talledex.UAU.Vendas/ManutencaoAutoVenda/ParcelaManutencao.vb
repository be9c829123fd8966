' Describes an instalment entry held in the ConfigManutencaoVenda.Parcelas list: company, work
' code, block/stage, instalment type and a new due date. It is plain data; values are stored
' exactly as given, with no upper-casing or validation.
Option Strict Off
Option Explicit On

Namespace ManutencaoAutoVenda

<ComClass()> Public Class ParcelaManutencao
    Implements IDisposable

    'local variable(s) to hold property value(s)
    Private disposedValue As Boolean
    Private _Empresa As Short
    Private _CodObra As String
    Private _BlocoEtapa As Int32
    Private _Tipo As String
    ''' <summary>
    ''' Keeps the default Date value until assigned, since the empty constructor sets nothing.
    ''' </summary>
    Private _DataVencimentoNova As Date

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

            End If

        End If
        ' Sets the flag on every call; there is nothing to release.
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

    Public Sub New()

    End Sub

    Public Property Empresa As Short
        Get
            Return Me._Empresa
        End Get
        Set(value As Short)
            Me._Empresa = value
        End Set
    End Property

    Public Property CodObra As String
        Get
            Return Me._CodObra
        End Get
        Set(value As String)
            Me._CodObra = value
        End Set
    End Property

    Public Property BlocoEtapa As Int32
        Get
            Return Me._BlocoEtapa
        End Get
        Set(value As Int32)
            Me._BlocoEtapa = value
        End Set
    End Property

    Public Property Tipo As String
        Get
            Return Me._Tipo
        End Get
        Set(value As String)
            Me._Tipo = value
        End Set
    End Property

    Public Property DataVencimentoNova As Date
        Get
            Return Me._DataVencimentoNova
        End Get
        Set(value As Date)
            Me._DataVencimentoNova = value
        End Set
    End Property

End Class
End Namespace
