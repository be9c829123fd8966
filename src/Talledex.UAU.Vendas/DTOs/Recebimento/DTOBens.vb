' Two COM-visible data holders used by receipt code: DTOBens stores an item's number, description,
' value, the people tied to it and a date, while DTOCartao stores a card payment's control number,
' value, terminal, NSU, reference, authorization code, modality, installment count and receipt
' text. Both types upper-case some text on reading and implement IDisposable only to record that
' Dispose was called, without freeing anything.
Namespace DTOs.Recebimento
''' <summary>
''' ComClass makes Visual Basic generate the COM class and interfaces so COM clients can use this
''' object.
''' </summary>
<ComClass()> _
Public Class DTOBens
    Implements IDisposable
    Private _NumBem As Integer
    Private _Descricao As String
    Private _Valor As Double
    Private _QueRecebeu As String
    Private _QuemRespons As String
    Private _DataRecebeu As Date

    Public Property NumBem() As Integer
        Get
            Return Me._NumBem
        End Get
        Set(ByVal Value As Integer)
            _NumBem = Value
        End Set
    End Property

    ''' <summary>
    ''' Upper-cased both on store and on read, so the field itself never holds lower-case text; a
    ''' Nothing value throws NullReferenceException in the setter.
    ''' </summary>
    Public Property Descricao() As String
        Get
            Return Me._Descricao.ToUpper
        End Get
        Set(ByVal Value As String)
            _Descricao = Value.ToUpper
        End Set
    End Property

    Public Property Valor() As Double
        Get
            Return Me._Valor
        End Get
        Set(ByVal Value As Double)
            _Valor = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the read is upper-cased: the field keeps the caller's casing, while the getter returns
    ''' an upper-case copy and throws NullReferenceException if nothing was assigned.
    ''' </summary>
    Public Property QuemRecebeu() As String
        Get
            Return Me._QueRecebeu.ToUpper
        End Get
        Set(ByVal Value As String)
            _QueRecebeu = Value
        End Set
    End Property

    Public Property QuemRespons() As String
        Get
            Return Me._QuemRespons.ToUpper
        End Get
        Set(ByVal Value As String)
            _QuemRespons = Value
        End Set
    End Property

    Public Property DataRecebeu() As Date
        Get
            Return Me._DataRecebeu
        End Get
        Set(ByVal Value As Date)
            _DataRecebeu = Value
        End Set
    End Property

    ''' <summary>
    ''' Set to True by the first Dispose call; it is the only state Dispose changes.
    ''' </summary>
    Private disposedValue As Boolean 

    ''' <summary>
    ''' The disposing argument does not change the result: the flag ends up True on every call.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
           
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' Passing True follows the IDisposable pattern for calls made from code rather than from
        ' finalization.
        Me.Dispose(True)
        
    End Sub

End Class

<ComClass()> _
Public Class DTOCartao
    Implements IDisposable
    Private _NumContorle As Integer
    Private _Valor As Double
    Private _QuemRecebeu As String
    Private _DataRecebimento As Date
    Private _NumTerminal As Integer
    Private _NSU As String
    Private _NumReferencia As String
    Private _CodAutorizacao As String
    ''' <summary>
    ''' Modalidade is exposed as Integer but kept in this Byte field, so only 0 to 255 can be
    ''' stored.
    ''' </summary>
    Private _Modalidade As Byte
    Private _TotalParcelas As Integer
    Private _Comprovante As String

    Public Property NumControle() As Integer
        Get
            Return Me._NumContorle
        End Get
        Set(ByVal Value As Integer)
            _NumContorle = Value
        End Set
    End Property

    Public Property Valor() As Double
        Get
            Return Me._Valor
        End Get
        Set(ByVal Value As Double)
            _Valor = Value
        End Set
    End Property

    Public Property QuemRecebeu() As String
        Get
            ' Upper-cased on read only, so the stored value keeps its original casing and reading
            ' before assignment throws NullReferenceException.
            Return Me._QuemRecebeu.ToUpper
        End Get
        Set(ByVal Value As String)
            _QuemRecebeu = Value
        End Set
    End Property

    Public Property DataRecebimento() As Date
        Get
            Return Me._DataRecebimento
        End Get
        Set(ByVal Value As Date)
            _DataRecebimento = Value
        End Set
    End Property

    Public Property NumTerminal() As Integer
        Get
            Return Me._NumTerminal
        End Get
        Set(ByVal Value As Integer)
            _NumTerminal = Value
        End Set
    End Property

    Public Property NSU() As String
        Get
            Return Me._NSU
        End Get
        Set(ByVal Value As String)
            _NSU = Value
        End Set
    End Property

    Public Property NumReferencia() As String
        Get
            Return Me._NumReferencia
        End Get
        Set(ByVal Value As String)
            _NumReferencia = Value
        End Set
    End Property

    Public Property CodAutorizacao() As String
        Get
            Return Me._CodAutorizacao
        End Get
        Set(ByVal Value As String)
            _CodAutorizacao = Value
        End Set
    End Property

    Public Property Modalidade() As Integer
        Get
            Return Me._Modalidade
        End Get
        Set(ByVal Value As Integer)
            ' Assigning an Integer to a Byte is a checked conversion, so a value such as 256 or -1
            ' throws OverflowException instead of being truncated.
            _Modalidade = Value
        End Set
    End Property

    Public Property TotalParcelas() As Integer
        Get
            Return Me._TotalParcelas
        End Get
        Set(ByVal Value As Integer)
            _TotalParcelas = Value
        End Set
    End Property


    Public Property Comprovante() As String
        Get
            Return Me._Comprovante
        End Get
        Set(ByVal Value As String)
            _Comprovante = Value
        End Set
    End Property

    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' Only marks the instance as disposed through Dispose(True); no fields are cleared, so the
        ' values stay readable afterwards.
        Me.Dispose(True)
    End Sub

End Class
End Namespace
