' Turns rows of a planning recordset into lists of PlanejamentoModelo, using the column names
' given by an IMapPlanejamentoTotal map. The recordset comes from ConsultarTabelaTemporaria for a
' company and site. One reader expands each row into one model per selected month, building
' month-specific column names from templates that contain "[mes]". The other reader builds one
' model per row from fixed temporary columns. A private routine compares the class-level original
' and altered lists to collect the entries that differ, and both readers consume the recordset to
' EOF and close it before returning.
Imports Talledex.GenericUtils
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.DAL
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Interfaces
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Services
Imports Talledex.UAU.Brarovia
Imports UAUADODB

Partial Public Class GerAprovacaoPlanejamento

    ''' <summary>
    ''' Produces one model per row per month, in row order and, within a row, in the order the
    ''' months appear in the comma-separated list; an empty month string returns an empty list
    ''' without querying.
    ''' </summary>
    Public Function ConsultarListaPlanejamentoServicoInsumo(mapPlanejamento As IMapPlanejamentoTotal, listaMesesSelecionados As String, codEmpresa As Integer, codObra As String) As List(Of PlanejamentoModelo)
        Try
            Dim listaPlanejamentoModelo As New List(Of PlanejamentoModelo)
            Dim planjamentoServico As PlanejamentoModelo
            Dim rec As New Recordset
            Dim strMes As String()
            Dim strNomeCampo As String = ""
            Dim strMesSelecionado As String = ""
            ' Holds the service quantity for each month position, taken from the most recent row
            ' with a blank input code, so that the input rows after it can reuse it.
            Dim listaQuantidadeServico As New List(Of String)
            ' Month position within the current row; it is reset to zero after each row so it
            ' lines up with the positions in listaQuantidadeServico.
            Dim in11 As Integer = 0

            If listaMesesSelecionados = "" Then
                Return listaPlanejamentoModelo
            End If

            rec = ConsultarTabelaTemporaria(codEmpresa, codObra, mapPlanejamento)
            strMes = Split(listaMesesSelecionados, ",")

            Do While rec.EOF = False

                For Each strMesSelecionado In strMes

                    planjamentoServico = New PlanejamentoModelo
                    planjamentoServico.EmpresaPl = rec.Fields(mapPlanejamento.EmpresaPlField).Value
                    planjamentoServico.ObraPl = rec.Fields(mapPlanejamento.ObraPlField).Value
                    planjamentoServico.ProdutoPl = MetodosGerais.SeparaCodigo(rec.Fields(mapPlanejamento.ProdutoPlField).Value, "")
                    planjamentoServico.ContratoPl = MetodosGerais.SeparaCodigo(rec.Fields(mapPlanejamento.ContratoPlField).Value, "")
                    planjamentoServico.ItemPl = rec.Fields(mapPlanejamento.ItemPlField).Value
                    planjamentoServico.CompPl = rec.Fields(mapPlanejamento.ComposicaoPlField).Value
                    planjamentoServico.InsumoPl = rec.Fields(mapPlanejamento.InsumoPlField).Value
                    ' For month "03/2024" the "[mes]" marker becomes "01/03/2024", so MesPl holds
                    ' the template text with a first-of-month date, not a value read from the
                    ' recordset.
                    strNomeCampo = Trim(Replace(mapPlanejamento.MesPlField, "[mes]", "01/" & strMesSelecionado))
                    planjamentoServico.MesPl = strNomeCampo

                    ' A non-blank input code marks an input row; its quantity and price come from
                    ' month columns whose names drop the slash, so "03/2024" gives "032024".
                    If Trim(rec.Fields(mapPlanejamento.InsumoPlField).Value) <> "" Then
                        strNomeCampo = Trim(Replace(mapPlanejamento.QuantidadePlFieldPl, "[mes]", Replace(strMesSelecionado, "/", "")))
                        planjamentoServico.QtdeInsumoPL = rec.Fields(strNomeCampo).Value
                        strNomeCampo = Trim(Replace(mapPlanejamento.PrecoPLField, "[mes]", Replace(strMesSelecionado, "/", "")))
                        planjamentoServico.PrecoInsumoPL = rec.Fields(strNomeCampo).Value

                        ' Needs an earlier service row in the recordset; with none, reading this
                        ' position raises an out-of-range error, which the catch rethrows.
                        planjamentoServico.QuantidadeServPL = listaQuantidadeServico(in11)
                    Else
                        planjamentoServico.QtdeInsumoPL = 0
                        planjamentoServico.PrecoInsumoPL = 0
                        strNomeCampo = Trim(Replace(mapPlanejamento.QtdeServicoPlField, "[mes]", Replace(strMesSelecionado, "/", "")))
                        planjamentoServico.QuantidadeServPL = rec.Fields(strNomeCampo).Value
                        ' Insert, not replace: the newest service row's values land at positions
                        ' 0..n-1 and older ones shift behind them, so reads see the latest service
                        ' row while the list grows by one entry per month for each service row.
                        listaQuantidadeServico.Insert(in11, planjamentoServico.QuantidadeServPL)
                    End If

                    ' A null control type is stored as 0.
                    If IsDBNull(rec.Fields(mapPlanejamento.TipoControlePLField).Value) Then
                        planjamentoServico.ControleItemServPL = 0
                    Else
                        planjamentoServico.ControleItemServPL = rec.Fields(mapPlanejamento.TipoControlePLField).Value
                    End If

                    listaPlanejamentoModelo.Add(planjamentoServico)

                    in11 = in11 + 1
                Next strMesSelecionado
                rec.MoveNext()
                in11 = 0
            Loop
            rec.Close()

            Return listaPlanejamentoModelo

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Builds one model per row from fixed temporary columns; product and contract are taken as
    ''' stored, without SeparaCodigo, and a null temporary column leaves its property at the
    ''' default.
    ''' </summary>
    Public Function ConsultarListaPlanejamentoInsumo(mapPlanejamento As IMapPlanejamentoTotal, codEmpresa As Integer, codObra As String) As List(Of PlanejamentoModelo)
        Try

            Dim listaPlanejamentoModelo As New List(Of PlanejamentoModelo)
            Dim planjamentoServico As PlanejamentoModelo
            Dim rec As New Recordset

            rec = ConsultarTabelaTemporaria(codEmpresa, codObra, mapPlanejamento)

            Do While rec.EOF = False
                planjamentoServico = New PlanejamentoModelo
                planjamentoServico.EmpresaPl = rec.Fields(mapPlanejamento.EmpresaPlField).Value
                planjamentoServico.ObraPl = rec.Fields(mapPlanejamento.ObraPlField).Value
                planjamentoServico.ProdutoPl = rec.Fields(mapPlanejamento.ProdutoPlField).Value
                planjamentoServico.ContratoPl = rec.Fields(mapPlanejamento.ContratoPlField).Value
                planjamentoServico.ItemPl = rec.Fields(mapPlanejamento.ItemPlField).Value
                planjamentoServico.CompPl = rec.Fields(mapPlanejamento.ComposicaoPlField).Value
                planjamentoServico.InsumoPl = rec.Fields(mapPlanejamento.InsumoPlField).Value

                If Not IsDBNull(rec.Fields("mes_tmp").Value) Then
                    planjamentoServico.MesPl = rec.Fields("mes_tmp").Value
                End If

                If Not IsDBNull(rec.Fields("coef_tmp").Value) Then
                    planjamentoServico.QtdeInsumoPL = rec.Fields("coef_tmp").Value
                End If

                If Not IsDBNull(rec.Fields("preco_tmp").Value) Then
                    planjamentoServico.PrecoInsumoPL = rec.Fields("preco_tmp").Value
                End If

                If Not IsDBNull(rec.Fields("qdade_tmp").Value) Then
                    planjamentoServico.QuantidadeServPL = rec.Fields("qdade_tmp").Value
                End If

                If Not IsDBNull(rec.Fields("tipocontrole_tmp").Value) Then
                    planjamentoServico.ControleItemServPL = rec.Fields("tipocontrole_tmp").Value
                End If

                listaPlanejamentoModelo.Add(planjamentoServico)
                rec.MoveNext()
            Loop
            rec.Close()

            Return listaPlanejamentoModelo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Works on the class-level lists listaOriginalCompPl and listaAlteradaCompPl, which must be
    ''' filled before the call; if either is empty, the result is empty.
    ''' </summary>
    Private Function CompararListaOriginalComListaAlterada() As List(Of PlanejamentoModelo)
        Try
            Dim listaExclusao As New List(Of PlanejamentoModelo)
            Dim listaAlteradosInsumos As New List(Of PlanejamentoModelo)
            Dim listaExclusaoInsumo As New PlanejamentoModelo

            If listaOriginalCompPl.Count = 0 Or listaAlteradaCompPl.Count = 0 Then
                Return listaExclusao
            End If

            ' Originals that are missing from the altered list are added only when the original
            ' list is longer; Contains relies on PlanejamentoModelo's equality.
            If listaOriginalCompPl.Count > listaAlteradaCompPl.Count Then
                listaExclusao.AddRange(listaOriginalCompPl.Where(Function(item) Not listaAlteradaCompPl.Contains(item)).Select(Function(item) item))
            End If

            ' Except adds altered entries that are absent from the original, with duplicates
            ' collapsed, using the same equality.
            listaExclusao.AddRange(listaAlteradaCompPl.Except(listaOriginalCompPl))

            Return listaExclusao

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
