' Loads a parcel's cost discounts, conditional discount, tax discounts and extensions from their
' repository tables into the parcel's own members, and builds the SQL text that records a
' points-based discount receipt. Each loader sets the repository's Where values from the parcel's
' identifying fields, calls Query.Load, and turns each row into a business object through that
' object's Carregar. The insert builder reads the parcel's own number, type and receipt fields and
' takes the company, work and sale number from the caller.
Option Explicit On
Imports System.Linq
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp


Namespace ObjetosDeNegocio.Venda

    Partial Public Class Parcela
        Implements IDisposable

        ''' <summary>
        ''' CARREGA OS DESCONTOS DE CUSTAS DA PARCELA
        ''' </summary>
        Private Sub CarregarDescontosDeCustasDaParcela(ByVal Empresa As Short, ByVal Obra As String, ByVal NumeroDaVenda As Integer, ByVal TipoDaParcela As String, ByVal NumeroDaParcela As Integer, ByVal NumeroGeralDaParcela As Integer)


            Dim descontoDeCusta As DescontoDeCustas

            Dim DaoDescontoCustas As New Talledex.UAU.Repositorio.DescontoCustas

            ' Every filter matches the same parcel key used by the other loaders (company, work,
            ' sale, parcel type, parcel number and general parcel number), so only rows for this
            ' one parcel are read.
            DaoDescontoCustas.Where.Empresa_Dct.Value = Empresa
            DaoDescontoCustas.Where.Obra_Dct.Value = Obra
            DaoDescontoCustas.Where.NumVend_Dct.Value = NumeroDaVenda
            DaoDescontoCustas.Where.Tipo_Dct.Value = TipoDaParcela
            DaoDescontoCustas.Where.NumParc_Dct.Value = NumeroDaParcela
            DaoDescontoCustas.Where.NumParcGer_Dct.Value = NumeroGeralDaParcela
            DaoDescontoCustas.Query.Load("AND")

            If DaoDescontoCustas.RowCount > 0 Then
                ' Walks the loaded view row by row until EOF, and builds one DescontoDeCustas per
                ' row. The rows are appended to DescontosDeCusta without clearing it, so a second
                ' call for the same parcel adds the rows again.
                While Not DaoDescontoCustas.DefaultView.EOF
                    descontoDeCusta = New DescontoDeCustas

                    Dim DadosDeDescontosDeCustas = DaoDescontoCustas

                    ' GetInfoData is taken on each pass, after the previous MoveNext, so each
                    ' DescontoDeCustas gets the data of a different row.
                    descontoDeCusta.Carregar(DadosDeDescontosDeCustas.GetInfoData())

                    Me.DescontosDeCusta.Add(descontoDeCusta)
                    DaoDescontoCustas.DefaultView.MoveNext()
                End While
            End If

        End Sub

        ''' <summary>
        ''' Fills DadosDescontoCondicional from the linked conditional-discount table. The filter
        ''' takes the same six parcel key values as the other loaders, in a different parameter
        ''' order.
        ''' </summary>
        Private Sub CarregarDescontoCondicionalDaParcela(empresa As Short, obra As String, numeroDaVenda As Integer, numeroDaParcela As Integer, numeroGeralDaParcela As Integer, tipoDeParcela As String)
            Dim DaoDescontoCondicional As New Repositorio.DescontoCondicionalVinculado
            DaoDescontoCondicional.Where.Empresa_dcv.Value = empresa
            DaoDescontoCondicional.Where.Obra_dcv.Value = obra
            DaoDescontoCondicional.Where.NumVend_dcv.Value = numeroDaVenda
            DaoDescontoCondicional.Where.NumParc_dcv.Value = numeroDaParcela
            DaoDescontoCondicional.Where.NumParcGer_dcv.Value = numeroGeralDaParcela
            DaoDescontoCondicional.Where.Tipo_dcv.Value = tipoDeParcela
            DaoDescontoCondicional.Query.Load("AND")

            ' Only the current row after the load feeds the DescontoCondicional, so at most one is
            ' kept. When no row matches, DadosDescontoCondicional is left as it was, not set to
            ' Nothing.
            If DaoDescontoCondicional.RowCount > 0 Then
                Me.DadosDescontoCondicional = New DescontoCondicional
                Me.DadosDescontoCondicional.Carregar(DaoDescontoCondicional.GetInfoData())
            End If
        End Sub

        ''' <summary>
        ''' CARREGA OS DESCONTOS DE IMPOSTO DA PARCELA
        ''' </summary>
        Private Sub CarregarDescontoDeImposto(ByVal Empresa As Short, ByVal Obra As String, ByVal NumeroDaVenda As Integer, ByVal TipoDaParcela As String, ByVal NumeroDaParcela As Integer, ByVal NumeroGeralDaParcela As Integer)

            Dim descontoDeImpostoDaParcela As DescontoDeImposto
            Dim DadosDescontoImposto As New VendaDescontoImposto

            DadosDescontoImposto.Where.Empresa_vdi.Value = Empresa
            DadosDescontoImposto.Where.Obra_vdi.Value = Obra
            DadosDescontoImposto.Where.NumVend_vdi.Value = NumeroDaVenda
            DadosDescontoImposto.Where.TipoParc_vdi.Value = TipoDaParcela
            DadosDescontoImposto.Where.NumParc_vdi.Value = NumeroDaParcela
            DadosDescontoImposto.Where.NumParcGer_vdi.Value = NumeroGeralDaParcela
            DadosDescontoImposto.Query.Load("AND")


            If DadosDescontoImposto.RowCount > 0 Then
                ' Works like the cost-discount loop: one DescontoDeImposto per row, appended to
                ' DescontosDeImposto, with the cursor moved after each row so the loop ends at
                ' EOF.
                While Not DadosDescontoImposto.DefaultView.EOF
                    descontoDeImpostoDaParcela = New DescontoDeImposto

                    Dim DadosDeDescontosDeImpostos = DadosDescontoImposto

                    descontoDeImpostoDaParcela.Carregar(DadosDeDescontosDeImpostos.GetInfoData())
                    Me.DescontosDeImposto.Add(descontoDeImpostoDaParcela)
                    DadosDescontoImposto.DefaultView.MoveNext()
                End While
            End If

        End Sub

        ''' <summary>
        ''' Extensions are found by company and a single key string only, not by the parcel's
        ''' numbers, so the caller must pass the key that identifies this parcel's extensions.
        ''' </summary>
        Private Sub CarregarProrrogacoesDaParcela(empresa As Short, chaveDaProrrogacao As String)

            Dim prorrogacao As ProrrogacaoDaParcela
            Dim DadosProrrogacao As New Repositorio.Prorrogacoes

            DadosProrrogacao.Where.Empresa_pror.Value = empresa
            DadosProrrogacao.Where.Chave_ProR.Value = chaveDaProrrogacao

            DadosProrrogacao.Query.Load("AND")

            If DadosProrrogacao.RowCount > 0 Then
                While Not DadosProrrogacao.DefaultView.EOF
                    prorrogacao = New ProrrogacaoDaParcela

                    prorrogacao.Carregar(DadosProrrogacao.GetInfoData())
                    Me.Prorrogacoes.Add(prorrogacao)

                    DadosProrrogacao.DefaultView.MoveNext()
                End While
            End If

        End Sub


        Public Function RetornaInsertRecebidasPontuacaoDesconto(ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer) As System.Text.StringBuilder
            Dim textoDoInsert As System.Text.StringBuilder = New System.Text.StringBuilder
            Try
                ' With no points receipt there is nothing to record, so an empty builder comes
                ' back and the caller can append the result without checking.
                If IsNothing(Me.RecebimentoPontuacao) Then
                    Return textoDoInsert
                End If

                textoDoInsert.Append("INSERT INTO RecebidasPontuacaoDesconto ")
                textoDoInsert.Append(" ( ")
                textoDoInsert.Append("   Empresa_rpd ")
                textoDoInsert.Append(" , Obra_rpd ")
                textoDoInsert.Append(" , NumVend_rpd ")
                textoDoInsert.Append(" , NumParc_rpd ")
                textoDoInsert.Append(" , NumParcGer_rpd ")
                textoDoInsert.Append(" , TipoRec_rpd ")
                textoDoInsert.Append(" , ParcType_rpd ")
                textoDoInsert.Append(" , Recebimento_rpd ")
                textoDoInsert.Append(" , GrupoDesconto_rpd ")
                textoDoInsert.Append(" ) ")
                textoDoInsert.Append("VALUES ")
                textoDoInsert.Append(" ( ")
                textoDoInsert.AppendFormat("   {0}  ", empresa)
                ' Text values are wrapped in quotes with inner quotes doubled, so a work code O'B
                ' becomes 'O''B'. Nothing becomes an empty string.
                textoDoInsert.AppendFormat(" ,'{0}' ", If(obra, String.Empty).Replace("'", "''"))
                textoDoInsert.AppendFormat(" , {0}  ", numeroVenda)
                textoDoInsert.AppendFormat(" , {0}  ", Me.NumeroParcela)
                textoDoInsert.AppendFormat(" , {0}  ", Me.NumeroParcelaGeral)
                textoDoInsert.AppendFormat(" ,'{0}' ", If(Me.TipoParcela, String.Empty).Replace("'", "''"))
                textoDoInsert.AppendFormat(" ,'{0}' ", If(Me.TipoRecebimento, String.Empty).Replace("'", "''"))
                textoDoInsert.AppendFormat(" , {0}  ", Me.RecebimentoPontuacao)
                ' A discount group of zero or Nothing is written as NULL, so the group column is
                ' left empty. Any other value, such as 3, is written as is.
                textoDoInsert.AppendFormat(" , {0}  ", IIf(Me.GrupoDescontoPontuacao = 0 Or Me.GrupoDescontoPontuacao Is Nothing, "NULL", Me.GrupoDescontoPontuacao))
                textoDoInsert.Append(" ); ")

            Catch ex As Exception
                Throw
            End Try
            Return textoDoInsert
        End Function

    End Class

End Namespace
