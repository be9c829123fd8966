' Holds validation helpers with no instance state. ValidacoesDoBoleto compares a boleto value with
' its discount. ValidacoesGerais offers integer range checks sized like SQL column types, plus
' decimal-place and text-length checks. It also has two database lookups: ClienteExiste loads a
' person by key, and VerificarTodosUsuariosDaChave runs one UNION ALL query over all given logins
' and matches the rows back to the input. Every check returns a Boolean except the login check,
' which returns user-facing messages; an empty list means no problem was found.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Namespace Validacoes
Public Class ValidacoesDoBoleto
    ''' <summary>
    ''' True only when the boleto value is strictly greater than the discount; equal values, such as
    ''' 100 and 100, give False.
    ''' </summary>
    Public Function ValorMaiorQueDesconto(valorBoleto As Decimal, valorDesconto As Decimal) As Boolean
        Return Decimal.Compare(valorBoleto, valorDesconto) > 0
    End Function
End Class


Public Class ValidacoesGerais

    ''' <summary>
    ''' The bounds are the Int16 range, the same as a SQL smallint.
    ''' </summary>
    Public Function EstaNoIntervaloSmallInt(ByVal valor As Integer) As Boolean
        Return valor >= -32768 AndAlso valor <= 32767
    End Function

    Public Function EstaNoIntervaloBigInt(ByVal valor As Long) As Boolean
        Return valor >= Long.MinValue AndAlso valor <= Long.MaxValue
    End Function

    Public Function EstaNoIntervaloInt(ByVal valor As Integer) As Boolean
        Return valor >= -2147483648 AndAlso valor <= Integer.MaxValue
    End Function

    ''' <summary>
    ''' The bounds are 0 to 255, the range of Byte and of a SQL tinyint.
    ''' </summary>
    Public Function EstaNoIntervaloTinyInt(ByVal valor As Integer) As Boolean
        Return valor >= 0 AndAlso valor <= 255
    End Function

    ''' <summary>
    ''' Both bounds are exclusive, so 1,000,000,000,000 itself is rejected while 999,999,999,999.99
    ''' passes.
    ''' </summary>
    Public Function EstaNoIntervaloDeValores(ByVal valor As Decimal) As Boolean
        Return valor > -1000000000000.0 AndAlso valor < 1000000000000.0
    End Function

    ''' <summary>
    ''' Shifts the fractional part left by quantidade digits and checks that nothing is left over.
    ''' For 12.345 with 2, the fraction 0.345 becomes 34.5, leaving 0.5, so the result is False.
    ''' With 3 it becomes 345, leaving 0, so the result is True.
    ''' </summary>
    Public Function ValidarQuantidadeDeCasasDecimais(ByVal valor As Decimal, ByVal quantidade As Int16) As Boolean
        Dim Resposta As Boolean = True
        Dim Resultado As Decimal = Nothing

        Resultado = valor - Decimal.Truncate(valor)

        ' A whole number has no fraction, so it passes for any quantidade, including 0.
        If Resultado <> 0 Then
            Resultado = Resultado * (10 ^ quantidade)
            Resultado = Resultado - Decimal.Truncate(Resultado)
            Resposta = (Resultado = 0)
        End If

        Return Resposta
    End Function

    ''' <summary>
    ''' Bounds are exclusive: -1000 and 1000 fail, while 999.99 passes.
    ''' </summary>
    Public Function EstaNoIntervaloPercentual(ByVal valor As Double) As Boolean
        Return valor > -1000.0 AndAlso valor < 1000.0
    End Function

    ''' <summary>
    ''' texto must not be Nothing, because Length is read directly; a text of exactly the maximum
    ''' length passes.
    ''' </summary>
    Public Function TestarQuantidadeDeCaracteres(ByVal texto As String, ByVal quantidadeMaximaDeCaracteres As Integer) As Boolean
        Return texto.Length <= quantidadeMaximaDeCaracteres
    End Function

    ''' <summary>
    ''' True when loading the person with that key leaves at least one row.
    ''' </summary>
    Public Function ClienteExiste(ByVal codigoCliente As Integer) As Boolean

        Dim cliente As New Pessoas
        cliente.LoadByPrimaryKey(codigoCliente)
        Return cliente.RowCount > 0

    End Function

    Public Function VerificarTodosUsuariosDaChave(ByVal usuarios As List(Of String)) As List(Of String)
        Dim RepositorioUsuarios As New Usuarios
        Dim SqlVerificarUsuarios As New StringBuilder
        Dim Rst As New UAUrecordset
        Dim Mensagens As New List(Of String)
        Dim UsuariosInexistentes As New List(Of String)
        Try

            ' Nothing or an empty list yields one message and no query is run.
            If usuarios Is Nothing OrElse usuarios.Count = 0 Then
                Mensagens.Add("    - O campo [Usuário] não foi informado nas respectivas planilhas.")

                Return Mensagens
            End If

            ' Builds one SELECT per login, joined by UNION ALL; single quotes are doubled so each
            ' login stays inside its literal.
            SqlVerificarUsuarios.Append(String.Join("UNION ALL" + vbCrLf, usuarios.Select(Function(x) String.Format("SELECT Login_usr FROM Usuarios WHERE Login_usr LIKE '{0}'", Replace(x, "'", "''")) + vbCrLf).ToArray()))

            Rst = RepositorioUsuarios.LoadSqlRecordset(SqlVerificarUsuarios.ToString.Trim)
            ' No rows means none of the logins matched, so one summary message replaces the
            ' per-login messages.
            If Rst.EOF Then
                'MARCAR TODAS
                Mensagens.Add("    - Os campos de [Usuário] informados nas planilhas não estão cadastrados no UAU.")
                Return Mensagens
            Else
                ' When the row count equals the input count, no messages are added.
                If Rst.RecordCount <> usuarios.Count Then

                    While Not Rst.EOF
                        ' Despite its name, this list collects the logins that were found.
                        UsuariosInexistentes.Add(Rst.Fields("Login_usr").Value)
                        Rst.MoveNext()
                    End While

                    ' Left join of the input against the found logins; inputs with no partner are
                    ' reported. For example, with input a, b and c, where a and c are found, only
                    ' b is reported.
                    Dim result = From usuario In usuarios
                                 Group Join usrDominio In UsuariosInexistentes
                                 On usuario Equals usrDominio Into allItens = Group
                                 From usrsJoin In allItens.DefaultIfEmpty()
                                 Where usrsJoin Is Nothing
                                 Select usuario

                    For Each item In result
                        Mensagens.Add("    - [" & item & "]. [Usuario] utilizado não está cadastrado no UAU.")
                    Next
                End If
            End If
            Return Mensagens

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
