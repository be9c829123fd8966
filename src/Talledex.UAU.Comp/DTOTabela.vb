''' <summary>
''' Holds one table entry as a type number, code, description, group and note, and checks its
''' required fields through RegistroValido. The properties only store and return values, so
''' validation happens only when RegistroValido is called.
''' </summary>
Public Class DTOTabela

#Region " Declaração de variáveis - TABELA "

    Private _tipoTabela As Int32
    Private _codigo As String
    Private _descricao As String
    Private _grupo As String
    Private _observacao As String

    ''' <summary>
    ''' Starts as a success, appends one message for each failed rule, and then sets Sucesso to
    ''' False if any message was added. For example, TipoTabela 0 with Codigo set and Descricao
    ''' Nothing gives two messages and a failure. Grupo and Observacao are never checked.
    ''' </summary>
    Protected Friend Function RegistroValido() As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao
        Try
            Resultado.Sucesso = True

            If TipoTabela <= 0 Then
                Resultado.AddMensagem("- O valor informado para o tipo de tabela e inválido.")
            End If

            If String.IsNullOrEmpty(Codigo) Then
                Resultado.AddMensagem("- O preenchimento do campo código e obrigatório.")
            End If

            If String.IsNullOrEmpty(Descricao) Then
                Resultado.AddMensagem("- O preenchimento do campo descrição e obrigatório.")
            End If

            ' Failure is decided from the collected text rather than from a flag per rule, so each
            ' check only has to add a message.
            If Not String.IsNullOrEmpty(Resultado.Mensagem) Then Resultado.Sucesso = False

            Return Resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region " Implementação das propriedades - ITABELA "

    Public Property TipoTabela As Int32
        Get
            Return _tipoTabela
        End Get
        Set(value As Int32)
            _tipoTabela = value
        End Set
    End Property

    Public Property Codigo As String
        Get
            Return _codigo
        End Get
        Set(value As String)
            _codigo = value
        End Set
    End Property

    Public Property Descricao As String
        Get
            Return _descricao
        End Get
        Set(value As String)
            _descricao = value
        End Set
    End Property

    Public Property Grupo As String
        Get
            Return _grupo
        End Get
        Set(value As String)
            _grupo = value
        End Set
    End Property

    Public Property Observacao As String
        Get
            Return _observacao
        End Get
        Set(value As String)
            _observacao = value
        End Set
    End Property
#End Region
End Class
