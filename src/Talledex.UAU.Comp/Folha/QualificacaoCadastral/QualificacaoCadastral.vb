' Parses one semicolon-separated line of a cadastral-qualification file and matches the employee
' on it against the requests sent that month. The constructor first picks a RetornoArquivo
' subclass from the file type. ProcessaRegistro then reads CPF, NIS, name and birth date, and
' looks up matching requests by digits-only CPF and NIS. It then calls SetValues, which lets the
' return object decode the status codes after the first four fields. Results are exposed through
' read-only properties; only ExisteQualificacao can be changed afterwards. An empty line leaves
' every result at its default.
Option Explicit On

Namespace Folha.QualificacaoCadastral
Public Class QualificacaoCadastral

#Region "Membros"
    Private _Linha As String
    Private _CNPJ As String
    Private _Tipo As TipoArquivo
    Private _QualificacoesArquivo As List(Of QualificacaoDTO)
    Private retornoArquivo As RetornoArquivo

    Private _CPF As String
    Private _NIS As String
    Private _NomeFuncionario As String
    Private _DataNascimento As String
    Private _MensagemErro As String
    Private _RegistroValido As Boolean
    Private _Qualificacoes As List(Of QualificacaoDTO)
    Private _ExisteQualificacao As Boolean
#End Region

#Region "Construtores"
    ''' <summary>
    ''' Construtor de quantificação
    ''' </summary>
    ''' <param name="Linha">Linha atual do arquivo</param>
    ''' <param name="Tipo">Tipo do arquivo (Processado/Rejeitado/Enviado)</param>
    ''' <param name="ListaQualifica">Lista completa de solicitações enviadas do mês processado</param>
    Public Sub New(ByVal Linha As String, ByVal Tipo As TipoArquivo, ByVal ListaQualifica As List(Of QualificacaoDTO))
        _Linha = Linha

        _Tipo = Tipo
        _QualificacoesArquivo = ListaQualifica
        ' First throws on an empty list, so ListaQualifica must hold at least one entry. The CNPJ
        ' is taken from that first element.
        _CNPJ = ListaQualifica.First.CNPJ

        ' Must run before ProcessaRegistro, because SetValues reads retornoArquivo to decide
        ' whether the record is valid.
        retornoArquivo = CarregaRetornoArquivo(Linha, Tipo)
        ProcessaRegistro()
    End Sub

#End Region

#Region "Propriedades"

    Public ReadOnly Property CPF() As String
        Get
            Return _CPF
        End Get

    End Property
    Public ReadOnly Property NIS() As String
        Get
            Return _NIS
        End Get
    End Property
    Public ReadOnly Property NomeFuncionario() As String
        Get
            Return _NomeFuncionario
        End Get
    End Property
    Public ReadOnly Property DataNascimento() As String
        Get
            Return _DataNascimento
        End Get
    End Property
    Public ReadOnly Property MensagemErro() As String
        Get
            Return _MensagemErro
        End Get
    End Property
    Public ReadOnly Property RegistroValido() As Boolean
        Get
            Return _RegistroValido
        End Get
    End Property

    Public ReadOnly Property Qualificacoes() As List(Of QualificacaoDTO)
        Get
            Return _Qualificacoes
        End Get
    End Property

    Public Property ExisteQualificacao() As Boolean
        Get
            Return _ExisteQualificacao
        End Get
        Set(ByVal value As Boolean)
            _ExisteQualificacao = value
        End Set
    End Property

#End Region

#Region "Métodos"

    Private Sub ProcessaRegistro()
        Dim qualificaFuncionario As New GerQualificacao()

        If _Linha <> String.Empty Then
            ' The line needs at least four fields, for example
            ' "111.222.333-44;123.45678.90-1;Ana;01/01/1990;0;0". With fewer fields, the indexing
            ' below throws.
            Dim datasec As Object = Split(_Linha, ";")

            _CPF = CStr(datasec(0))
            _NIS = CStr(datasec(1))
            _NomeFuncionario = CStr(datasec(2))
            _DataNascimento = CStr(datasec(3))
            ' Only the lookup keys are stripped to digits; _CPF and _NIS keep their original
            ' punctuation for the messages. List entries are compared as stored, so they must
            ' already be digits only to match.
            _Qualificacoes = RetornaQualificacaoFuncionario(RemoveCaracteresEspeciais(_CPF), RemoveCaracteresEspeciais(_NIS))

            If Not IsNothing(_Qualificacoes) AndAlso _Qualificacoes.Count > 0 Then
                _ExisteQualificacao = True
                ' SetValues runs in both branches before any message is built. A return-file error
                ' is therefore already in _MensagemErro when the else branch appends it.
                SetValues()
            Else
                _ExisteQualificacao = False
                SetValues()
                ' The not-found text replaces _MensagemErro, and return-file errors survive only
                ' as a suffix when the record is invalid. RegistroValido itself is not changed
                ' here, so a record can be valid yet have no qualification.
                Dim MSG As Object = String.Format("Qualificação pendente não encontrada para funcionário: Nome: {0} - CPF: {1} ", _NomeFuncionario, _CPF)
                If Not _RegistroValido Then
                    MSG = MSG & vbCrLf & "Outros erros encontrados: " & vbCrLf & _MensagemErro
                End If
                _MensagemErro = CStr(MSG)
            End If
        End If
    End Sub

    Private Function CarregaRetornoArquivo(ByVal Linha As String, ByVal Tipo As TipoArquivo) As RetornoArquivo
        If String.IsNullOrEmpty(Linha) Then
            Return Nothing
        Else
            ' Only Processado and Rejeitado produce an object. Enviado and any other value return
            ' Nothing, which SetValues treats as a valid record.
            Select Case Tipo
                Case TipoArquivo.Enviado
                    Return Nothing
                Case TipoArquivo.Processado
                    Return New RetornoArquivoProcessado(Tipo, GetReturnLine(Linha))
                Case TipoArquivo.Rejeitado
                    Return New RetornoArquivoRejeitado(Tipo, GetReturnLine(Linha))
                Case Else
                    Return Nothing
            End Select
        End If
    End Function
    Private Function RetornaQualificacaoFuncionario(ByVal CPF As String, ByVal NIS As String) As List(Of QualificacaoDTO)
        ' FindAll returns an empty list, not Nothing, when nothing matches. The Count test in
        ' ProcessaRegistro is what detects a missing qualification.
        Return _QualificacoesArquivo.FindAll(Function(x As QualificacaoDTO) x.CPF = CPF And x.NIS = NIS)
    End Function
    Private Function RemoveCaracteresEspeciais(ByVal dado As String) As String
        ' Keeps only the characters 0 to 9, so "123.456.789-01" becomes "12345678901".
        Return System.Text.RegularExpressions.Regex.Replace(dado, "[^0-9]", "")
    End Function
    Private Function GetReturnLine(ByVal Linha As String) As String
        Dim datasec As Object = Split(Linha, ";")
        ' _Index starts at 0 as the Integer default, so the loop runs four times.
        Dim _Index, Resultado As Integer

        ' Strips the first four fields and their separators, removing each field's length plus
        ' one. For "111;22;Ana;01/01/1990;0;1" it removes 4, 3, 4 and 11 characters, leaving
        ' "0;1". The fourth field must be followed by a separator, otherwise the last Remove runs
        ' past the end and throws.
        While _Index <= 3
            Resultado = datasec(_Index).ToString.Length + 1
            Linha = Linha.Remove(0, Resultado)
            _Index += 1
        End While

        Return Linha
    End Function
    Private Sub SetValues()
        ' No return object means the file type carries no status codes, so the record counts as
        ' valid with no message.
        If IsNothing(retornoArquivo) Then
            _RegistroValido = True
            Exit Sub
        End If

        ' Must run before Sucesso and Mensagem are read, because it fills both from the status
        ' codes.
        retornoArquivo.ProcessaMensagemRetorno()

        If Not retornoArquivo.Sucesso Then
            _RegistroValido = False
            ' The return object's text replaces any earlier message; ProcessaRegistro may later
            ' wrap it with the not-found text.
            _MensagemErro = retornoArquivo.Mensagem
        Else
            _RegistroValido = True

        End If
    End Sub


#End Region
End Class
End Namespace
