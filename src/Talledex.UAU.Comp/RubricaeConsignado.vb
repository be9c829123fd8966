' Groups four values, two Integers and two Strings, as read/write properties over private fields
' with no validation; Option Strict On blocks implicit narrowing conversions in this file.
Option Strict On
Option Explicit On

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class RubricaeConsignado
    Private _NumCapRH As Integer
    Private _CodigoRubrica As String
    Private _Instituicao As Integer
    ''' <summary>
    ''' Held as a String, so a contract number keeps leading zeros and any non-digit characters
    ''' exactly as assigned.
    ''' </summary>
    Private _NumeroContrato As String


    Public Property NumCapRH() As Integer
        Get
            Return _NumCapRH
        End Get
        Set(ByVal value As Integer)
            _NumCapRH = value
        End Set
    End Property

    Public Property CodigoRubrica() As String
        Get
            Return _CodigoRubrica
        End Get
        Set(ByVal value As String)
            _CodigoRubrica = value
        End Set
    End Property

    Public Property Instituicao() As Integer
        Get
            Return _Instituicao
        End Get
        Set(ByVal value As Integer)
            _Instituicao = value
        End Set
    End Property

    Public Property NumeroContrato() As String
        Get
            Return _NumeroContrato
        End Get
        Set(ByVal value As String)
            _NumeroContrato = value
        End Set
    End Property

End Class
