''' <summary>
''' Holds one contract link entry made of an item number, a service code, a quantity and a SQL text,
''' exposed to COM through ComClass, which generates the COM interfaces from the public members.
''' </summary>
<ComClass()>
Public Class VinculoContrato
Private _ItemCont As Integer
Private _CodServ As String
Private _Quantidade As Double
''' <summary>
''' These fields have no initializers, so CodServ and sql return Nothing until they are assigned.
''' </summary>
Private _sql As String

    ''' <summary>
    ''' ComClass needs a public parameterless constructor so COM clients can create the object.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Property ItemCont() As Integer
        Get
            Return _ItemCont
        End Get
        Set(ByVal Value As Integer)
            _ItemCont = Value
        End Set
    End Property

    Public Property CodServ() As String
        Get
            Return _CodServ
        End Get
        Set(ByVal Value As String)
            _CodServ = Value
        End Set
    End Property

    Public Property Quantidade() As Double
        Get
            Return _Quantidade
        End Get
        Set(ByVal Value As Double)
            _Quantidade = Value
        End Set
    End Property

    Public Property sql() As String
        Get
            Return _sql
        End Get
        Set(ByVal Value As String)
            _sql = Value
        End Set
    End Property


End Class
