' Gives imported sales new numbers, carries those numbers into linked sales and boleto
' installments, and loads boletos from a validated XML file. GerarNovosNumerosParaVendas returns a
' map from each sale's old key to its new number. AtualizaNumeroVenda and
' AtualizaNumeroVendaNoBoleto apply that map to other lists, so they must run after it. Every key
' comes from MontarKeyDoDicionarioTrocarNumeroVenda. The instance lists _inconsistencias and
' _logImportacao are joined into text by the two Buscar methods, and LerArquivoBoleto adds to
' _inconsistencias.
Imports System.Text
Imports System.Xml
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.Utilitarios
Imports Talledex.UAU.Helpers.Extensoes

Namespace Importacao
    Partial Public Class ImportacaoVenda

        ''' <summary>
        ''' Asks GerVenda for a fresh number per company and obra, then overwrites the sale's
        ''' number. An empty list gives an empty map. Two sales with the same company, obra and
        ''' number make Dictionary.Add throw, and the Catch rethrows it.
        ''' </summary>
        Public Function GerarNovosNumerosParaVendas(listaDeVendas As List(Of Venda)) As Dictionary(Of String, Integer)

            Dim listaDeVendasComNumeroAlterados As New Dictionary(Of String, Integer)
            Dim numeroVenda As Integer = 0

            Dim gerVendas As New GerVenda
            Try

                For Each venda In listaDeVendas

                    numeroVenda = gerVendas.GerarNumeroDaVenda(venda.Empresa, venda.Obra, False)
                    ' The key is built before the next line changes Numero, so it holds the old
                    ' number. Swapping the two lines would key the map by the new number.
                    listaDeVendasComNumeroAlterados.Add(MontarKeyDoDicionarioTrocarNumeroVenda(venda.Empresa, venda.Obra, venda.Numero), numeroVenda)
                    venda.Numero = numeroVenda

                Next

                Return listaDeVendasComNumeroAlterados

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function MontarKeyDoDicionarioTrocarNumeroVenda(empresa As Int16, obra As String, venda As Integer) As String
            ' For empresa 3, obra "ab1" and sale 57, the text "3|ab1|57" is passed through
            ' CustomToUpper. Keys only match because every caller builds them here.
            Return (CStr(empresa) + "|" + obra + "|" + CStr(venda)).CustomToUpper.ToString
        End Function

        Public Sub AtualizaNumeroVenda(ByRef listaDeVendas As List(Of Venda),
                            ByVal DeParaVendasAlteradas As Dictionary(Of String, Integer))

            Try

                For Each venda In listaDeVendas

                    ' The lookup uses the sale's current number, so this list must still carry old
                    ' numbers. Sales missing from the map keep their number.
                    If DeParaVendasAlteradas.ContainsKey(MontarKeyDoDicionarioTrocarNumeroVenda(venda.Empresa, venda.Obra, venda.Numero)) Then
                        venda.Numero = DeParaVendasAlteradas(MontarKeyDoDicionarioTrocarNumeroVenda(venda.Empresa, venda.Obra, venda.Numero))
                    End If

                    ' AndAlso skips the lookup when there is no linked sale. A linked sale is
                    ' remapped on its own, even if the parent sale was not.
                    If venda.VendaVinculada IsNot Nothing AndAlso DeParaVendasAlteradas.ContainsKey(MontarKeyDoDicionarioTrocarNumeroVenda(venda.VendaVinculada.Empresa, venda.VendaVinculada.Obra, venda.VendaVinculada.Numero)) Then
                        venda.VendaVinculada.Numero = DeParaVendasAlteradas(MontarKeyDoDicionarioTrocarNumeroVenda(venda.VendaVinculada.Empresa, venda.VendaVinculada.Obra, venda.VendaVinculada.Numero))
                    End If

                Next

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub AtualizaNumeroVendaNoBoleto(ByRef listaDeBoletos As List(Of Boleto),
                            ByVal DeParaVendasAlteradas As Dictionary(Of String, Integer))

            Try

                For Each boleto In listaDeBoletos

                    For Each ParcelaBoleto In boleto.ParcelasBoleto

                        ' The key mixes the boleto's company with each installment's own obra and
                        ' sale number. Installments of one boleto can therefore map to different
                        ' sales.
                        If DeParaVendasAlteradas.ContainsKey(MontarKeyDoDicionarioTrocarNumeroVenda(boleto.Empresa, ParcelaBoleto.Obra, ParcelaBoleto.NumeroDaVenda)) Then
                            ParcelaBoleto.NumeroDaVenda = DeParaVendasAlteradas(MontarKeyDoDicionarioTrocarNumeroVenda(boleto.Empresa, ParcelaBoleto.Obra, ParcelaBoleto.NumeroDaVenda))
                        End If

                    Next

                Next

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Function BuscarInconsistenciasImportacao() As String

            Dim inconsistencias As New StringBuilder

            Try

                For Each inconsistencia In _inconsistencias
                    ' Each entry goes on its own line. An empty list returns an empty string.
                    inconsistencias.AppendLine(inconsistencia)
                Next

                Return inconsistencias.ToString

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function BuscarLogImportacao() As String

            Dim log As New StringBuilder

            Try

                For Each informacaoImportacao In _logImportacao
                    ' This joins the log entries the same way as the inconsistencies.
                    log.AppendLine(informacaoImportacao)
                Next

                Return log.ToString

            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function LerArquivoBoleto(caminhoDoArquivo As String) As List(Of Boleto)

            Dim listaBoleto As List(Of Boleto) = New List(Of Boleto)

            Try

                Dim documento As XmlDocument = New XmlDocument
                ' Load throws on a missing file or malformed XML, and the Catch rethrows it.
                documento.Load(caminhoDoArquivo)

                ' A non-empty result means the document failed the schema held in the
                ' VendaResource.Boleto resource.
                Dim inconsistencias As String = Funcoes.ValideXmlComXsd(documento, My.Resources.VendaResource.Boleto)

                If documento IsNot Nothing AndAlso String.IsNullOrEmpty(inconsistencias) Then
                    listaBoleto = CarregarListaDeBoletos(documento)
                Else
                    ' On failure, the errors are framed by banner lines and the empty list is
                    ' returned.
                    _inconsistencias.Add("================= Arquivo selecionado não contém informações de boletos válidos ======")
                    _inconsistencias.Add(inconsistencias)
                    _inconsistencias.Add("==============================================================================")
                End If

                Return listaBoleto
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
