' Turns a numeric calculation-type code into a set of Boolean flags exposed through COM.
' BuscaTipoCalculoProvDesc is the single method that applies a code: it clears all seven flags and
' then raises the ones the code maps to, so callers read the properties after calling it. The
' flags are plain fields behind properties, and nothing ties them together except that method.
Imports System.Runtime.InteropServices

<ComClass()>
Public Class TipoCalculoPD
    Implements IDisposable

#Region "Propriedades"

    ''' <summary>
    ''' All backing fields start False until a code is applied.
    ''' </summary>
    Private _SalHora As Boolean
    Private _ApenasSal As Boolean
    Private _SalHoraPf As Boolean
    Private _SalHoraTotalPf As Boolean
    Private _BaseExtra As Boolean
    Private _SalExtra As Boolean
    Private _SalTotal As Boolean

    Public Property SalHora() As Boolean
        Get
            Return _SalHora
        End Get
        Set(value As Boolean)
            _SalHora = value
        End Set
    End Property

    Public Property ApenasSal() As Boolean
        Get
            Return _ApenasSal
        End Get
        Set(value As Boolean)
            _ApenasSal = value
        End Set
    End Property

    Public Property SalHoraPf() As Boolean
        Get
            Return _SalHoraPf
        End Get
        Set(value As Boolean)
            _SalHoraPf = value
        End Set
    End Property
    Public Property SalHoraTotalPf() As Boolean
        Get
            Return _SalHoraTotalPf
        End Get
        Set(value As Boolean)
            _SalHoraTotalPf = value
        End Set
    End Property


    Public Property BaseExtra() As Boolean
        Get
            Return _BaseExtra
        End Get
        Set(value As Boolean)
            _BaseExtra = value
        End Set
    End Property

    Public Property SalExtra() As Boolean
        Get
            Return _SalExtra
        End Get
        Set(value As Boolean)
            _SalExtra = value
        End Set
    End Property

    Public Property SalTotal() As Boolean
        Get
            Return _SalTotal
        End Get
        Set(value As Boolean)
            _SalTotal = value
        End Set
    End Property

#End Region
#Region "Métodos"

    Public Sub BuscaTipoCalculoProvDesc(TipoCalculo As Byte)
        ' Every flag is cleared first, so results from an earlier call never carry over.
        Me.SalHora = False
        Me.ApenasSal = False
        Me.SalHoraPf = False
        Me.SalHoraTotalPf = False
        Me.BaseExtra = False
        Me.SalExtra = False
        Me.SalTotal = False
        ' Codes 1 to 8 are mapped, and any other value, including 0, leaves all flags False.
        Select Case TipoCalculo
            Case 1
                Me.ApenasSal = True
            Case 2
                Me.SalHora = True
            ' Code 3 is the only code that raises two flags at once, ApenasSal and SalHora.
            Case 3
                Me.ApenasSal = True
                Me.SalHora = True
            Case 4
                Me.BaseExtra = True
            Case 5
                Me.SalExtra = True
            Case 6
                Me.SalTotal = True
            Case 7
                Me.SalHoraPf = True
            Case 8
                Me.SalHoraTotalPf = True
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
