Namespace DTOs.Recebimento
    ''' <summary>
    ''' Class que manipula dados para realizar recebimento
    ''' </summary>
    ''' <remarks></remarks>
    <ComClass()> _
    Public Class DTORecebimento
        Implements IDisposable

#Region "Propriedades"

        Property Empresa As Int32

        ''' <summary>
        ''' Banco is held as Integer but exposed as String. The setter throws InvalidCastException
        ''' on empty or non-numeric text, and leading zeros are lost: "007" reads back as "7".
        ''' </summary>
        Public Property Banco As String
        Get
            Return CStr(_Banco)
        End Get
        Set(value As String)
            _Banco = CInt(value)
        End Set
        End Property

        ''' <summary>
        ''' Same conversion as Banco. An account that was never set reads back as "0".
        ''' </summary>
        Public Property Conta As String
            Get
                Return CStr(_Conta)
            End Get
            Set(value As String)
                _Conta = CInt(value)
            End Set
        End Property

        Property HistContabil As String

        ''' <summary>
        ''' Uppercased on write and on read. Setting Nothing throws, and so does reading before any
        ''' assignment.
        ''' </summary>
        Public Property UsuarioLogado As String
        Get
            Return _UsuarioLogado.ToUpper
        End Get
        Set(value As String)
            _UsuarioLogado = value.ToUpper
        End Set
        End Property

        Property TipoRecebimento As Enumeradores.EnumeradoresVenda.TipoRecebimento

        Property DataRecebimento As Date

        Property DataVencimentoNova As Date

        Property ValorJurosPreDatado As Double

        Property DataParcelaPreDatada As Date

#End Region

#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
        End Sub
#End Region

        Private _Banco As Integer
        Private _Conta As Integer
        Private _UsuarioLogado As String
    End Class
End Namespace
