' Identifies one work by company and work code, with a block/stage number, as an entry of the
' ConfigManutencaoVenda.Obras list. It is plain data with no checks.
Option Strict Off
Option Explicit On

Namespace ManutencaoAutoVenda

<ComClass()> Public Class ObraManutencao
    Implements IDisposable

    'local variable(s) to hold property value(s)
    Private disposedValue As Boolean
    Private _Empresa As Short
    Private _CodObra As String
    Private _BlocoEtapa As Int32

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

            End If

        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

    ''' <summary>
    ''' Sets nothing, so CodObra starts as Nothing and both numbers at 0 until a caller assigns
    ''' them; ComClass needs this public parameterless constructor.
    ''' </summary>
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

End Class
End Namespace
