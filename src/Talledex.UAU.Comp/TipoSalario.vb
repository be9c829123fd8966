' Maps a numeric salary-type code to Boolean flags exposed through COM.
' BuscarTipoSalarioFuncinario clears eight of the flags and sets the one that matches the code, so
' those properties reflect the last code applied. MeioPeriodo is outside that mapping and changes
' only through its own setter. The other properties can also be set directly, and a later call to
' the method overwrites them.
Imports System.Runtime.InteropServices

<ComClass()>
Public Class TipoSalario
    Implements IDisposable
#Region "Propriedades"

    Private _mensal As Boolean
    Private _quinzenal As Boolean
    Private _semanal As Boolean
    Private _diario As Boolean
    Private _horista As Boolean
    Private _proLabore As Boolean
    Private _rPA As Boolean
    ''' <summary>
    ''' BuscarTipoSalarioFuncinario does not touch this field, so it keeps whatever value was last
    ''' assigned through MeioPeriodo.
    ''' </summary>
    Private _meioPeriodo As Boolean
    Private _tarefa As Boolean

    Public Property Mensal() As Boolean
        Get
            Return _mensal
        End Get
        Set(value As Boolean)
            _mensal = value
        End Set
    End Property

    Public Property Quinzenal() As Boolean
        Get
            Return _quinzenal
        End Get
        Set(value As Boolean)
            _quinzenal = value
        End Set
    End Property

    Public Property Semanal() As Boolean
        Get
            Return _semanal
        End Get
        Set(value As Boolean)
            _semanal = value
        End Set
    End Property

    Public Property Diario() As Boolean
        Get
            Return _diario
        End Get
        Set(value As Boolean)
            _diario = value
        End Set
    End Property

    Public Property Horista() As Boolean
        Get
            Return _horista
        End Get
        Set(value As Boolean)
            _horista = value
        End Set
    End Property

    Public Property ProLabore() As Boolean
        Get
            Return _proLabore
        End Get
        Set(value As Boolean)
            _proLabore = value
        End Set
    End Property


    Public Property RPA() As Boolean
        Get
            Return _rPA
        End Get
        Set(value As Boolean)
            _rPA = value
        End Set
    End Property


    Public Property MeioPeriodo() As Boolean
        Get
            Return _meioPeriodo
        End Get
        Set(value As Boolean)
            _meioPeriodo = value
        End Set
    End Property

    Public Property Tarefa() As Boolean
        Get
            Return _tarefa
        End Get
        Set(value As Boolean)
            _tarefa = value
        End Set
    End Property

#End Region
#Region "Métodos"

    Public Sub BuscarTipoSalarioFuncinario(Tipo As Byte)
        ' Eight flags are reset here, and MeioPeriodo is not among them.
        Me.Mensal = False
        Me.Quinzenal = False
        Me.Semanal = False
        Me.Diario = False
        Me.Horista = False
        Me.Tarefa = False
        Me.ProLabore = False
        Me.RPA = False
        ' Codes 1 to 9 are mapped, and any other value leaves the eight reset flags False.
        Select Case Tipo
            Case 1
                Me.Mensal = True
            Case 2
                Me.Quinzenal = True
            ' Codes 3 and 6 both end as Semanal, so the flags cannot tell the two apart once
            ' mapped.
            Case 3, 6
                Me.Semanal = True
            Case 4
                Me.Diario = True
            Case 5
                Me.Horista = True
            Case 7
                Me.Tarefa = True
            Case 8
                Me.ProLabore = True
            Case 9
                Me.RPA = True
        End Select
    End Sub


#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

            End If
        End If
        ' disposedValue is set on every call, but nothing is released because the disposing branch
        ' is empty.
        disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
