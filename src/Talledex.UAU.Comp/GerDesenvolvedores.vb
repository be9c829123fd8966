''' <summary>
''' A COM-visible class that builds developer access keys, checks them, and keeps the local
''' Desenvolvedores table in sync. A key is built from the client code, developer code, environment
''' and activation date, then run through UAU.Utils.Criptografia.CriptografaSenhaUAU.
''' AtualizarDesenvolvedoresHomologados fetches developers from the remote service, computes each
''' key and rewrites the table inside one thread transaction. DesenvolvedorEstaAutorizado later
''' recomputes the key from the stored client code and the current database environment, and
''' compares it with the stored one. RetornarVersaoDesenvolvedoresAPI reports each developer's
''' highest homologated API version.
''' </summary>
<ComClass()>
Public Class GerDesenvolvedores : Implements IDisposable

    Private Const Tamanho As Integer = 8
    Private disposedValue As Boolean

    Public Enum Ambiente
        Producao = 1
        Teste = 2
    End Enum

    Public Function CriarChaveHash(codigoCliente As Integer,
                                    codigoDesenvolvedor As Integer,
                                    tipoAmbiente As Ambiente,
                                    dataAtivacao As Date) As String
        Dim strChave As String
        Try
            ' PadLeft only pads and never truncates, so 123 becomes "00000123" while codes over
            ' eight digits keep their full length; a negative such as -5 becomes "000000-5".
            Dim cliente = codigoCliente.ToString.PadLeft(Tamanho, "0"c)
            Dim desenvolvedor = codigoDesenvolvedor.ToString.PadLeft(Tamanho, "0"c)
            ' The enum name is padded, not its number, so Producao stays "Producao" (already eight
            ' characters) and Teste becomes "000Teste". An undefined value such as 3 gives
            ' "00000003".
            Dim ambienteTexto = tipoAmbiente.ToString.PadLeft(Tamanho, "0"c)
            ' Day, month and four-digit year with no separators, so always eight characters; the
            ' time part is ignored.
            Dim data = dataAtivacao.ToString("ddMMyyyy")

            ' The four parts are joined with no separator, giving 32 characters when every part
            ' fits in its eight-character width.
            Dim chaveConcatenada = String.Concat(cliente, desenvolvedor, ambienteTexto, data)
            strChave = UAU.Utils.Criptografia.CriptografaSenhaUAU(chaveConcatenada)
        Catch ex As Exception
            Throw
        End Try
        Return strChave
    End Function

    Public Function DesenvolvedorEstaAutorizado(codigoDesenvolvedor As Integer, dataAtivacao As Date) As Boolean
        Dim temAcesso As Boolean
        Try
            Dim repoDesenvolvedor As New Repositorio.Desenvolvedores
            repoDesenvolvedor.LoadByPrimaryKey(codigoDesenvolvedor)

            ' An unknown developer is rejected before any key is computed.
            If repoDesenvolvedor.RowCount = 0 Then Return False
            Dim reg = New GerRegistro
            ' The environment comes from the current database, so a key stored for Producao fails
            ' verification when the same data is used on a test database.
            Dim ambienteAtual As Ambiente = IIf(reg.VerificarTipoBancoTeste,
                                        Ambiente.Teste,
                                        Ambiente.Producao)

            ' The client code is read from configuration and becomes 0 when missing, so it must
            ' match the code used when the key was stored.
            Dim chaveGerada = CriarChaveHash(BuscarCodigoDoClienteNoBancoDeDados,
                                         codigoDesenvolvedor,
                                         ambienteAtual,
                                         dataAtivacao)

            temAcesso = chaveGerada = repoDesenvolvedor.GetInfoData.Chave_des
        Catch ex As Exception
            Throw
        End Try
        Return temAcesso
    End Function

    ''' <summary>
    ''' Reads the ConfGeral/WCodigoEmpresaTalledex setting. It returns 0 when the value is Nothing
    ''' or when any exception occurs, including a value that cannot convert to Integer.
    ''' </summary>
    Private Function BuscarCodigoDoClienteNoBancoDeDados() As Integer
        Dim codigoCliente As Integer
        Try
            Dim configsGeraisBO As New GerConfiguracoesUAU
            Dim infoConfGeral As New Repositorio.ConfigGeraisInfo
            infoConfGeral = configsGeraisBO.ConsultarConfigGeraisPorChave("ConfGeral",
                                                                              "WCodigoEmpresaTalledex").GetInfoData
            If Not IsNothing(infoConfGeral.Valor_cfg) Then
                codigoCliente = infoConfGeral.Valor_cfg
                Return codigoCliente
            End If
            Return 0
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The client code is read before the transaction starts, and the delete and all inserts run
    ''' inside it. Any failure rolls everything back and leaves the previous rows in place.
    ''' </summary>
    Public Sub AtualizarDesenvolvedoresHomologados(ambiente As Short)
        Dim tran As DAL.TransactionMgr = Nothing
        Try
            tran = DAL.TransactionMgr.ThreadTransactionMgr
            Dim codigoClienteTotvs As Integer = BuscarCodigoDoClienteNoBancoDeDados()
            tran.BeginTransaction()

            Dim desenvolvedores As DataTable = AtualizacaoAutomatica.SuporteNetSite.RegistroUau().ConsultarDesenvolvedoresPorEmpresaAmbiente(codigoClienteTotvs, ambiente).Tables(0)

            ' Clearing the table first means it ends up holding exactly the rows the service
            ' returned.
            ExcluirTodosDesenvolvedores()
            For Each linha As DataRow In desenvolvedores.Rows
                Dim desenvolvedorAtual As New Repositorio.DesenvolvedoresInfo
                desenvolvedorAtual.NumDes_des = linha("NumDes_cd")
                desenvolvedorAtual.Nome_des = linha("Descr_usr")

                ' The short ambiente converts to the Ambiente enum here, so 1 and 2 produce the
                ' same text that DesenvolvedorEstaAutorizado recomputes.
                desenvolvedorAtual.Chave_des = CriarChaveHash(codigoClienteTotvs, linha("NumDes_cd"), ambiente, linha("DataAtivacao_des"))
                desenvolvedorAtual.DataCad_des = linha("datacad_cd")

                ' A missing API version is stored as a column null rather than a default value.
                If Not IsDBNull(linha("NumVerAPI_des")) Then
                    desenvolvedorAtual.NumVerAPI_des = linha("NumVerAPI_des")
                Else
                    desenvolvedorAtual.SetColumnNull("NumVerAPI_des")
                End If

                InserirDesenvolvedor(desenvolvedorAtual)
            Next
            tran.CommitTransaction()
        Catch ex As Exception
            tran.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The repository is returned even when no row matched; callers check RowCount.
    ''' </summary>
    Public Function ConsultarDesenvolvedorPorChave(numDesenvolvedor As Integer) As Repositorio.Desenvolvedores
        Try
            Dim dev As New Repositorio.Desenvolvedores
            dev.LoadByPrimaryKey(numDesenvolvedor)

            Return dev
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirDesenvolvedor(desenvolvedor As Repositorio.DesenvolvedoresInfo)
        Try
            Using desenv As New Repositorio.Desenvolvedores
                desenv.Insert(desenvolvedor)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub ExcluirTodosDesenvolvedores()
        Try
            Using desenv As New Repositorio.Desenvolvedores
                ' The filter NumDes_des <> 0 matches every developer with a nonzero number; a row
                ' numbered 0 is kept.
                desenv.Where.NumDes_des.Operator = DAL.WhereParameter.Operand.NotEqual
                desenv.Where.NumDes_des.Value = 0
                desenv.Query.DeleteFromQuery("AND")
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' NumVerAPI_des holds JSON that is deserialized into a table. The first column of each row is
    ''' read as a version, and the maximum is reported per developer.
    ''' </summary>
    Public Function RetornarVersaoDesenvolvedoresAPI() As DataTable
        Try
            Dim rs As UAUADODB.Recordset = New UAUADODB.Recordset
            Dim dtJson = New DataTable("VersaoDesenvolvedores")

            Dim recnum As Object = New Object
            Dim dtVerDev = New DataTable

            Dim VersaoMaiorDesenvolvedor As Double = -1
            Dim drAdd As DataRow

            Dim strSelect As String

            'Cria DataTable de Retorno 
            Using desenvolvedor As New Repositorio.Desenvolvedores

                rs = desenvolvedor.LoadSqlRecordset("Select Nome_des, NumVerAPI_des FROM Desenvolvedores ", Nothing,
                                                     UAUADODB.CommandTypeEnum.adCmdStoredProc)

                dtVerDev.Columns.Add("NumVerAPI_des", GetType(String))
                dtVerDev.Columns.Add("Nome_des", GetType(String))

                'Percorre todos os desenvolvedores cadastrados
                While rs.EOF = False
                    If Not IsDBNull(rs.Fields("NumVerAPI_des").Value) Then

                        'Verifica a maior versão 
                        dtJson = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DataTable)(rs.Fields("NumVerAPI_des").Value)
                        ' Reset per developer so one developer's maximum never carries into the
                        ' next.
                        VersaoMaiorDesenvolvedor = -1
                        For Each row As DataRow In dtJson.Rows
                            ' Parsing is invariant with only a decimal point allowed, so "1.5"
                            ' works but "-1" throws. The value then round-trips through the
                            ' current culture, and a null cell counts as 0.
                            strSelect = If(row(0) Is Nothing OrElse IsDBNull(row(0)), "0", Double.Parse(row(0), Globalization.NumberStyles.AllowDecimalPoint, Globalization.NumberFormatInfo.InvariantInfo).ToString)
                            VersaoMaiorDesenvolvedor = Math.Max(VersaoMaiorDesenvolvedor, Double.Parse(strSelect))
                        Next

                        'Adiciona Informaçoes do Desenvolvedor 
                        drAdd = dtVerDev.NewRow
                        ' A maximum of 0 or below reads "Não homologado"; otherwise format N gives
                        ' two decimals, so 2 shows as "2.00" in the current culture.
                        drAdd("NumVerAPI_des") = IIf(VersaoMaiorDesenvolvedor <= 0, "Não homologado", VersaoMaiorDesenvolvedor.ToString("N"))
                        drAdd("Nome_des") = rs.Fields("Nome_des").Value
                        dtVerDev.Rows.Add(drAdd)

                    Else

                        'Adiciona Informaçoes do Desenvolvedor 
                        drAdd = dtVerDev.NewRow
                        ' A null version column is stored as "0", not as "Não homologado".
                        drAdd("NumVerAPI_des") = 0
                        drAdd("Nome_des") = rs.Fields("Nome_des").Value
                        dtVerDev.Rows.Add(drAdd)
                    End If
                    ' Without advancing the recordset the loop would never reach EOF.
                    rs.MoveNext()
                End While
                RetornarVersaoDesenvolvedoresAPI = dtVerDev
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' No resources are held, so disposing only sets the flag.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
End Class
