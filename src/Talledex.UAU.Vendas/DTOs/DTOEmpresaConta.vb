' Carries a company's bank account data and builds lists of alternative spellings of the account
' number for searching. PreencheConta and PreencheContaAntiga each fill their own list from Conta
' only while that list is empty, then return it. LContas and LContasAntigas can also be set
' directly, which bypasses the derivation. Dispose only marks the object as disposed.
Namespace DTOs
''' <summary>
''' Exposes the class and its public members to COM clients.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class DTOEmpresaConta
    Implements IDisposable

    Private _empresa As Integer
    Private _banco As Short
    Private _conta As String
    Private _dataCadastro As Date
    Private _contaVinculada As String
    Private _valueFindConta As List(Of String)
    Private _valueFindContaAntiga As List(Of String)

    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property Banco As Short
        Get
            Return _banco
        End Get
        Set(value As Short)
            _banco = value
        End Set
    End Property

    Public Property Conta As String
        Get
            Return _conta
        End Get
        Set(value As String)
            _conta = value
        End Set
    End Property

    Public Property DataCadastro As Date
        Get
            Return _dataCadastro
        End Get
        Set(value As Date)
            _dataCadastro = value
        End Set
    End Property

    Public Property ContaVinculada As String
        Get
            Return _contaVinculada
        End Get
        Set(value As String)
            _contaVinculada = value
        End Set
    End Property

    Public Property LContas As List(Of String)
        Get
            Return _valueFindConta
        End Get
        Set(value As List(Of String))
            _valueFindConta = value
        End Set
    End Property

    Public Property LContasAntigas As List(Of String)
        Get
            Return _valueFindContaAntiga
        End Get
        Set(value As List(Of String))
            _valueFindContaAntiga = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the account in three forms: as stored; with hyphens removed and the last character
    ''' dropped; and that same text parsed as a number to drop leading zeros. Example: "00123-4"
    ''' gives "00123-4", "00123" and "123".
    ''' </summary>
    Public Function PreencheConta() As List(Of String)

        ' Derivation runs only when the list is Nothing or empty and Conta has text. Otherwise the
        ' existing list is returned as is, so later changes to Conta are not reflected, and a
        ' Nothing list stays Nothing.
        If (_valueFindConta Is Nothing OrElse _valueFindConta.Count = 0) AndAlso Not String.IsNullOrEmpty(Conta) Then
            _valueFindConta = New List(Of String)

            _valueFindConta.Add(Conta)

            Dim contaSemTraco As String = Conta.Replace("-", "")

            ' Throws ArgumentOutOfRangeException if Conta holds only hyphens, because the stripped
            ' text is empty and the length becomes -1.
            contaSemTraco = contaSemTraco.Substring(0, contaSemTraco.Length - 1)
            _valueFindConta.Add(contaSemTraco)

            ' Convert.ToInt64 throws FormatException when the text is not a whole number,
            ' including the empty string left by a one-character Conta, and OverflowException
            ' above the Int64 range.
            contaSemTraco = Convert.ToInt64(contaSemTraco).ToString
            _valueFindConta.Add(contaSemTraco)

        End If

        Return _valueFindConta

    End Function

    ''' <summary>
    ''' Same three forms as PreencheConta, but the last character is kept: "00123-4" gives
    ''' "00123-4", "001234" and "1234".
    ''' </summary>
    Public Function PreencheContaAntiga() As List(Of String)

        If (_valueFindContaAntiga Is Nothing OrElse _valueFindContaAntiga.Count = 0) AndAlso Not String.IsNullOrEmpty(Conta) Then
            _valueFindContaAntiga = New List(Of String)

            _valueFindContaAntiga.Add(Conta)

            Dim contaSemTraco As String = Conta.Replace("-", "")

            _valueFindContaAntiga.Add(contaSemTraco)

            ' Here the conversion throws only when removing hyphens leaves empty, non-numeric or
            ' out-of-range text.
            contaSemTraco = Convert.ToInt64(contaSemTraco).ToString
            _valueFindContaAntiga.Add(contaSemTraco)

        End If

        Return _valueFindContaAntiga

    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' No field holds a resource, so neither branch releases anything; the flag is set on every
    ''' call.
    ''' </summary>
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

End Class
End Namespace
