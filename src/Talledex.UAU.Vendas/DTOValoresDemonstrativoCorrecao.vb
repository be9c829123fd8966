''' <summary>
''' Holds the values of one line of a correction statement as plain fields. Its properties default
''' to Public and simply store and return those fields, and nothing here multiplies valorIndice,
''' coeficienteIndice or fator, so any relation between them is kept by the caller. The dates and
''' valorCorrigido are Strings, so their format is whatever the caller writes, and the IDisposable
''' support only records that Dispose ran.
''' </summary>
Public Class DTOValoresDemonstrativoCorrecao
    Implements IDisposable

    ''' <summary>
    ''' Defaults to False until set, and the type never reads it to change any other value.
    ''' </summary>
    Private _correcaoAtraso As Boolean
    ''' <summary>
    ''' String fields start as Nothing, so reading indice, the dates or valorCorrigido before they
    ''' are assigned returns Nothing.
    ''' </summary>
    Private _indice As String
    Private _dataCorrecao As String
    Private _valorIndice As Double
    Private _coeficienteIndice As Double
    Private _valorCorrigido As String
    Private _dataInicial As String
    Private _dataFinal As String
    Private _valorDia As Double
    ''' <summary>
    ''' Short holds only -32,768 to 32,767, so a larger day count cannot be assigned to
    ''' quantidadeDias and fails at conversion before it reaches the setter.
    ''' </summary>
    Private _quantidadeDias As Short
    Private _fator As Double

    Property correcaoAtraso() As Boolean
        Get
            Return _correcaoAtraso
        End Get
        Set(ByVal value As Boolean)
            _correcaoAtraso = value
        End Set
    End Property

    Property indice() As String
        Get
            Return _indice
        End Get
        Set(ByVal value As String)
            _indice = value
        End Set
    End Property

    Property dataCorrecao() As String
        Get
            Return _dataCorrecao
        End Get
        Set(ByVal value As String)
            _dataCorrecao = value
        End Set
    End Property

    Property valorIndice() As Double
        Get
            Return _valorIndice
        End Get
        Set(ByVal value As Double)
            _valorIndice = value
        End Set
    End Property

    Property coeficienteIndice() As Double
        Get
            Return _coeficienteIndice
        End Get
        Set(ByVal value As Double)
            _coeficienteIndice = value
        End Set
    End Property

    Property valorCorrigido() As String
        Get
            Return _valorCorrigido
        End Get
        Set(ByVal value As String)
            _valorCorrigido = value
        End Set
    End Property

    Property dataInicial() As String
        Get
            Return _dataInicial
        End Get
        Set(ByVal value As String)
            _dataInicial = value
        End Set
    End Property

    Property dataFinal() As String
        Get
            Return _dataFinal
        End Get
        Set(ByVal value As String)
            _dataFinal = value
        End Set
    End Property

    Property valorDia() As Double
        Get
            Return _valorDia
        End Get
        Set(ByVal value As Double)
            _valorDia = value
        End Set
    End Property

    Property quantidadeDias() As Short
        Get
            Return _quantidadeDias
        End Get
        Set(ByVal value As Short)
            _quantidadeDias = value
        End Set
    End Property

    Property fator() As Double
        Get
            Return _fator
        End Get
        Set(ByVal value As Double)
            _fator = value
        End Set
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean

    ''' <summary>
    ''' Sets disposedValue on every call; the class holds no resources, so nothing else is released
    ''' and the properties stay usable.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class
