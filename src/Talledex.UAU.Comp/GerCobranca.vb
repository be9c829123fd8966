' Reads bank collection settings through the repository layer: a carteira by bank, collection type
' and carteira code, whether that carteira is in production, and shared-collection entries by
' account, branch and bank. Two lookups set filters on a repository object, load it and return it
' to the caller. The production check runs its own SQL and reads a single status value.
Option Explicit On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerCobranca

    Public Function ConsultarCobrancaCarteiraPorChave(banco As Short, tipoCobranca As Byte, carteira As String) As CobrancaCarteira
        Dim CC As New CobrancaCarteira()
        Try
            CC.Where.Banco_cbc.Value = banco
            CC.Where.TipoCobranca_cbc.Value = tipoCobranca
            ' The carteira conditions are grouped in parentheses and joined to bank and type with
            ' AND.
            CC.Query.AddConjunction(WhereParameter.Conj.And)
            CC.Query.OpenParenthesis()
            CC.Where.Carteira_cbc.Value = carteira
            ' TearOff adds a second condition on the same column, ORed with the text match, so
            ' "09" matches rows holding "09" or 9.
            Dim carteiraTearOff As WhereParameter = CC.Where.TearOff.Carteira_cbc
            carteiraTearOff.Conjuction = WhereParameter.Conj.Or

            ' Value is a property passed ByRef, so VB copies the parsed number back; for
            ' non-numeric text TryParse yields 0 and that value is used.
            Double.TryParse(carteira, carteiraTearOff.Value)

            CC.Query.CloseParenthesis()
            CC.Query.Load("AND")

            Return CC
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' PDO-3178 - Funcionalidade não deveria mais ser necessária, pois existe uma tela
    ''' específica para cadastro de carteiras.
    ''' Pela complexidade presente no Sicred, no qual se tem diversas possibilidades
    ''' de carteiras, optamos por manter isso para o UAU para evitar retrabalhos.
    ''' </summary>
    Public Function CarteiraEstaEmProducao(banco As Short, tipoCobranca As Byte, carteira As String) As Boolean
        Try
            Dim sql As String = $" SELECT" & _
                                    $" CobrancaCarteira.StatusArquivo_cbc" & _
                                $" FROM" & _
                                    $" CobrancaCarteira" & _
                                $" WHERE" & _
                                    $" Banco_cbc            =  {banco}" & _
                                    $" AND Carteira_cbc         = '{Replace(carteira, "'", "''")}'" & _
                                    $" AND TipoCobranca_cbc     =  {tipoCobranca} "

            Using carteiras As New Repositorio.CobrancaCarteira()
                Dim rs As UAUADODB.Recordset = carteiras.ExecuteSql(sql)

                ' No matching carteira counts as not in production.
                If rs.EOF Then
                    Return False
                End If

                ' Only the first row's status is read; 2 means in production, any other value
                ' gives False.
                Return CInt(rs.Fields(0).Value) = 2
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Método utilizado para montar consulta da cobrança compartilhada.
    ''' </summary>
    Public Function ConsultarCobrancaCompartilhada(Conta As String, Agencia As String, Banco As Short) As CobrancaCompartilhada

        Try
            Dim cbCP As New CobrancaCompartilhada()

            cbCP.Where.ContaPcb_ccp.Value = Conta
            cbCP.Where.AgenciaPcb_ccp.Value = Agencia
            cbCP.Where.BancoPcb_ccp.Value = Banco
            ' All three filters are combined with AND; the caller reads the rows from the returned
            ' object.
            cbCP.Query.Load("AND")

            Return cbCP
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
