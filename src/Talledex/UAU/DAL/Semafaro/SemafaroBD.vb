' Implements a lock between processes as a row in the Semafaro table whose ID_Semaf is the
' identifier's number followed by an optional comp ID. TentarFecharSemafaro opens a transaction on
' the instance's own connection and inserts that row, leaving it uncommitted. TentarAbrirSemafaro
' later rolls that transaction back, which removes the row again. An instance serves one
' identifier only, fixed by its first close. CarregarDadosSemaforo reads the row without taking
' locks to report who holds it, and Dispose rolls back and closes the connection.
Imports Talledex.UAU.DAL
Imports UAUADODB

Namespace UAU.DAL.Semafaro
Public Class SemafaroBD
    Implements IDisposable


    ''' <summary>
    ''' Filled lazily by ConexaoSemafaro; every query and the transaction of this instance run on
    ''' it.
    ''' </summary>
    Dim _conexaoSemafaro As Connection
    Public Enum StatusSemafaro
        Aberto = 1
        Fechado = 2
    End Enum
    Public Enum IdentificadorSemafaros
        BaixaDeBoletos = 1
        FimAlteraParametroVenda = 2
        ImportacaoVenda = 3
        PreencherContasReceberLinha = 4
        ExcluirLancFiscal = 5
        IdentificadorTabelaSPED = 6
        FechamentoMesObra = 7
        RemessaCobranca = 8
        AtualizadorModulos = 9
        RetornoPagamento = 10
        RemessaCancelamento = 11
        ImportacaoIndices = 12
        RetornoCobranca = 13

        ''' <summary>
        ''' Both names below share 999, so they build the same ID_Semaf key.
        ''' </summary>
        ContasReceberCalc = 999
        ' The calculation of the receivable instalments into ContasReceberCalc.
        SemafaroCalculoProUAUReceberImportadosRecebidosTitulosAbertos = 999


    End Enum
    Private m_status As StatusSemafaro
    ''' <summary>
    ''' Set on the first TentarFecharSemafaro from the enum's number, e.g. RemessaCobranca gives
    ''' "8"; later calls with another identifier throw.
    ''' </summary>
    Private IdentificadorSemafaro As String
    ''' <summary>
    ''' Comp ID of the last successful close; TentarAbrirSemafaro looks up the row with it.
    ''' </summary>
    Private CompIDSemafaro As String = ""

    Public Property Status() As StatusSemafaro
        Get
            Return m_status
        End Get
        Private Set(ByVal value As StatusSemafaro)
            m_status = value
        End Set
    End Property

    Public Function TentarAbrirSemafaro() As Boolean
        Try
            ' Finding the row means this instance's insert is still pending, and rolling back the
            ' transaction discards it. With no row found, or on any error, nothing is rolled back
            ' and False comes back.
            If VerificaSeJaEhProprietarioDoSemafaro(CompIDSemafaro) = True Then
                If TemTransacao Then
                    ConexaoSemafaro.RollbackTrans()
                End If
                ' Retira o proprietário
                Status = StatusSemafaro.Aberto
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CarregarDadosSemaforo(IdSemafaroAFechar As IdentificadorSemafaros, strCompID As String) As TipoSemafaro

        Dim sql As String, rsTemp As New Recordset, rtnTipoSemafaro As New TipoSemafaro()

        Try
            ' Key is number then comp ID, e.g. RemessaCobranca with "12" looks for "812". NOLOCK
            ' lets it see rows still uncommitted on other connections. Any error returns Nothing
            ' rather than a status.
            sql = "SELECT * FROM SEMAFARO WITH(NOLOCK) WHERE ID_SEMAF = '" & IdSemafaroAFechar & Replace(strCompID, "'", "''") & "'"
            rsTemp = ConexaoSemafaro.Execute(sql)

            If rsTemp.RecordCount > 0 Then

                rtnTipoSemafaro.id = rsTemp.Fields("ID_semaf").Value
                rtnTipoSemafaro.usuario = rsTemp.Fields("UsrCad_semaf").Value
                rtnTipoSemafaro.data = rsTemp.Fields("DataCad_semaf").Value
                rtnTipoSemafaro.estacao = rsTemp.Fields("Estacao_semaf").Value
                rtnTipoSemafaro.status = TipoSemafaro.StatusSemafaro.Fechado
            Else
                rtnTipoSemafaro.status = TipoSemafaro.StatusSemafaro.Aberto
            End If
            Return rtnTipoSemafaro
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Function TentarFecharSemafaro(IdSemafaroAFechar As IdentificadorSemafaros, Optional strCompID As String = "") As Boolean

        TentarFecharSemafaro = False

        If Trim(IdentificadorSemafaro) = "" Then
            IdentificadorSemafaro = IdSemafaroAFechar
        End If

        If IdentificadorSemafaro <> IdSemafaroAFechar Then Throw New Exception("Cada objeto pode gerenciar apenas um único semáforo!" & vbNewLine & "Essa instancia já foi usada para controlar o semáforo: " & IdentificadorSemafaro & strCompID & ". Ouve uma tentativa de controlar também o semáforo:" & IdSemafaroAFechar)

        Try

            'abrir a transação caso não tenha
            If TemTransacao() = False Then
                ' The insert must run inside a transaction so that the rollback in
                ' TentarAbrirSemafaro can remove it.
                ConexaoSemafaro.BeginTrans()
            End If
            Dim StrSQL As String
            Dim fimAtendInserido As Boolean

            ' A row already visible here, such as one inserted earlier in this same transaction,
            ' counts as held, so no second insert is made.
            If VerificaSeJaEhProprietarioDoSemafaro(strCompID) Then
                fimAtendInserido = True
            Else

                'A fechar
                StrSQL = "  " & _
                    "INSERT INTO Semafaro " & _
                    "( ID_Semaf, DataCad_Semaf,  UsrCad_Semaf                 , Estacao_Semaf ) " & _
                    "  VALUES  (  '" & IdentificadorSemafaro & Replace(strCompID, "'", "''") & "', getdate()    , 'prouau','" & System.Environment.MachineName & "')"
                ConexaoSemafaro.Execute(StrSQL)
                fimAtendInserido = True


            End If

            If fimAtendInserido Then
                TentarFecharSemafaro = True
                CompIDSemafaro = strCompID
                Status = StatusSemafaro.Fechado
            End If

        Catch ex As Exception
            ' Rolling back here also undoes any earlier insert in the same transaction, releasing
            ' the lock.
            If TemTransacao() Then
                ConexaoSemafaro.RollbackTrans()
            End If
            TentarFecharSemafaro = False

        End Try

    End Function

    Private Function VerificaSeJaEhProprietarioDoSemafaro(Optional strCompID As String = "") As Boolean

        Dim sql As String, rsTemp As Recordset
        Dim condicoes As String

        Try
            condicoes = ""
            'Verifica se o semáforo ainda existe
            sql = "SELECT * FROM SEMAFARO " & condicoes & " WHERE ID_SEMAF = '" & IdentificadorSemafaro & Replace(strCompID, "'", "''") & "'"
            rsTemp = ConexaoSemafaro.Execute(sql)

            If rsTemp.RecordCount > 0 Then
                VerificaSeJaEhProprietarioDoSemafaro = True
            Else
                VerificaSeJaEhProprietarioDoSemafaro = False
            End If
        Catch ex As Exception
            VerificaSeJaEhProprietarioDoSemafaro = False
        End Try

    End Function

    Private Function TemTransacao() As Boolean
        Try
            Return ConexaoSemafaro.Execute("select @@trancount").Fields(0).Value > 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private ReadOnly Property ConexaoSemafaro As Connection
        Get

            If _conexaoSemafaro Is Nothing Then
                _conexaoSemafaro = UAUADODBUtil.OPENSqlConnection(New Connection, True, True)
                ' CommandTimeout is in seconds, so a query waiting on a row locked by another
                ' connection fails after about one second and ends in the caller's Catch.
                _conexaoSemafaro.CommandTimeout = 1

            End If

            Return _conexaoSemafaro
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose

        If _conexaoSemafaro IsNot Nothing Then
            Try

                Try
                    ' Fails when no transaction is open; the empty Catch lets Close still run.
                    _conexaoSemafaro.RollbackTrans()
                Catch ex As Exception
                End Try

                _conexaoSemafaro.Close()
            Finally
                ' Cleared in Finally so a later use of ConexaoSemafaro opens a fresh connection.
                _conexaoSemafaro = Nothing
            End Try
        End If
    End Sub
End Class
End Namespace
