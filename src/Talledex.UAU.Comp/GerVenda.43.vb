' Supports sales reports: it parses and groups lists of company, work and sale codes, carries two
' small COM-visible data holders, builds SQL text for the monetary adjustment reports, and runs
' lookups for commission bands, paid commissions, sale status and unit values. Code lists go
' through ConverterStringParaEmpresaObraVendas, which splits the text and parses each record with
' ConverterRegistroParaEmpresaObraVenda, and then into AgruparEmpresaObra, which merges records
' that share a company and work. The SQL builders only return text. The lookup methods each create
' their own repository object, run one or two queries through LoadSqlRecordset and read the
' recordset. No state is shared between methods, and parameter values placed inside quoted SQL
' literals have their single quotes doubled first.
Imports UAUADODB

Partial Public Class GerVenda

#Region " Relatórios - Seguro Fiança "

    ''' <summary>
    ''' Holds one company code, one work code and a comma-joined string of sale codes. Because this
    ''' is a value type, a copy taken from a list must be written back by index for a change to
    ''' stick, which is what AgruparEmpresaObra does.
    ''' </summary>
    Public Structure EmpresaObraVenda
        Public Property CodigoEmpresa As Integer
        Public Property CodigoObra As String
        Public Property CodigosVendas As String

        ''' <summary>
        ''' Equality test on company and work only, ignoring the sale codes. It is used by the
        ''' lambdas in AgruparEmpresaObra and, despite the name, is unrelated to IComparable
        ''' ordering.
        ''' </summary>
        Private Function CompareTo(ByVal Empresa As Integer, ByVal Obra As String) As Boolean
            CompareTo = CodigoEmpresa = Empresa AndAlso CodigoObra = Obra
        End Function
        ''' <summary>
        ''' Parses one record in the form company-work/sales. Example: "12-OB01/345" has its first
        ''' "-" at position 3, so the company is "12" and the rest is "OB01/345". Its "/" is at 5,
        ''' so the work is "OB01" and the sales are "345". Only the first "-" and the first "/"
        ''' split the text, so the work may contain "-" and the sales may contain "/". It uses no
        ''' instance data, so any instance, including a default one, can call it.
        ''' </summary>
        Public Function ConverterRegistroParaEmpresaObraVenda(ByVal parametros As String) As EmpresaObraVenda
            Dim result As EmpresaObraVenda = New EmpresaObraVenda

            ' If the text has no "-", InStr returns 0 and Left gets a length of -1, which raises
            ' ArgumentException. A non-numeric prefix fails the implicit String to Integer
            ' conversion.
            result.CodigoEmpresa = Left(parametros, InStr(parametros, "-") - 1)

            Dim resto As String = Mid(parametros, InStr(parametros, "-") + 1)

            ' A record with no "/" after the "-" fails here in the same way, with a negative
            ' length passed to Left.
            result.CodigoObra = Left(resto, InStr(resto, "/") - 1)

            result.CodigosVendas = Mid(resto, InStr(resto, "/") + 1)

            Return result
        End Function
        ''' <summary>
        ''' Builds the list from comma-separated records. Since the split is on commas, each parsed
        ''' record carries only the text up to the next comma as its sales part.
        ''' </summary>
        Public Function ConverterStringParaEmpresaObraVendas(ByVal parametros As String) As List(Of EmpresaObraVenda)
            Dim result As New List(Of EmpresaObraVenda)

            Dim propriedades As String() = parametros.Split(",")

            ' The loop starts at index 1, so the text before the first comma is never parsed.
            ' Example: ",1-A/5,2-B/6" yields two records, while "1-A/5,2-B/6" yields only "2-B/6".
            ' An empty string splits into one element and gives an empty list.
            For M As Long = 1 To propriedades.Count - 1
                Dim empObraVenda As EmpresaObraVenda = ConverterRegistroParaEmpresaObraVenda(propriedades(M))

                result.Add(empObraVenda)
            Next

            Return result
        End Function

        ''' <summary>
        ''' Merges records with the same company and work into one entry, joining their sale codes
        ''' with commas, and keeps the order in which each pair first appears. Example: [1-A/5,
        ''' 1-A/6, 2-A/7] becomes [1-A "5,6", 2-A "7"]. Each input item is searched against the
        ''' result list, so the cost grows with the square of the number of distinct pairs. A null
        ''' list fails in the For Each and the exception is rethrown.
        ''' </summary>
        Public Function AgruparEmpresaObra(ByVal ListaEmpresaObraVenda As List(Of EmpresaObraVenda)) As List(Of EmpresaObraVenda)
            Dim result As New List(Of EmpresaObraVenda)

            Try
                For Each empObraVenda As EmpresaObraVenda In ListaEmpresaObraVenda
                    ' Where with Count only tests whether the pair exists. First then repeats the
                    ' same search to fetch the entry.
                    If result.Where(Function(obj) obj.CompareTo(empObraVenda.CodigoEmpresa, empObraVenda.CodigoObra)).Count > 0 Then
                        Dim item As EmpresaObraVenda = result.First(Function(obj) obj.CompareTo(empObraVenda.CodigoEmpresa, empObraVenda.CodigoObra))
                        ' IndexOf compares every field of the structure. Item is an exact copy of
                        ' an entry, and the pairs in result are unique, so it finds that same
                        ' entry.
                        Dim indice As Long = result.IndexOf(item)
                        item.CodigosVendas = item.CodigosVendas + String.Format(",{0}", empObraVenda.CodigosVendas)
                        ' Writing the modified copy back at its index is what persists the
                        ' appended codes. Changing item alone would leave the list unchanged.
                        result(indice) = item
                    Else
                        ' A new structure is built from the input's three fields, so later appends
                        ' change only result and leave the caller's list alone.
                        result.Add(New EmpresaObraVenda With {.CodigoEmpresa = empObraVenda.CodigoEmpresa,
                                                              .CodigoObra = empObraVenda.CodigoObra,
                                                              .CodigosVendas = empObraVenda.CodigosVendas})
                    End If
                Next

                AgruparEmpresaObra = result

            Catch ex As Exception
                ' Rethrowing with a bare Throw keeps the original exception and stack trace. No
                ' cleanup or translation happens here.
                Throw
            End Try
        End Function
    End Structure

    <ComClass()>
    Public Class VendaPendente

        ''' <summary>
        ''' Set only by the two-argument constructor and exposed read-only, so an instance does not
        ''' change after creation.
        ''' </summary>
        Private PendenteValue As Boolean
        Private TipoManutencaoValue As Byte

        ''' <summary>
        ''' Needed for creation through COM. An instance built this way reports Pendente False and
        ''' TipoManutencao 0.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal valuePendente As Boolean, ByVal valueTipoManutencao As Byte)
            Me.PendenteValue = valuePendente
            Me.TipoManutencaoValue = valueTipoManutencao
        End Sub

        Public ReadOnly Property Pendente As Boolean
            Get
                Return Me.PendenteValue
            End Get
        End Property

        Public ReadOnly Property TipoManutencao As Byte
            Get
                Return Me.TipoManutencaoValue
            End Get
        End Property

    End Class

#End Region

    <ComClass()>
    Partial Public Class DadosProrrogacao

        ''' <summary>
        ''' These fields back the properties below. The six exposed keys (company, work, sale,
        ''' parcel type, parcel and overall parcel number) are the same six columns the report
        ''' queries use to match a parcel row.
        ''' </summary>
        Private intEmpresa As Integer
        Private strObra As String
        Private intVenda As Integer
        Private strTipoParcela As String
        Private intParcela As Integer
        Private intParcelaGeral As Integer
        Private dtDataAntiga As Date
        Private dtDataNova As Date
        Private strUsuario As String
        Private intUsarDataUtil As Integer

        ''' <summary>
        ''' Parameterless constructor for COM creation. It leaves every field at its default, so
        ''' Obra and TipoParcela stay Nothing until set.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The properties are plain pass-throughs to the fields, with no validation or range
        ''' checks.
        ''' </summary>
        Public Property Empresa As Integer
            Get
                Return intEmpresa
            End Get
            Set(ByVal value As Integer)
                intEmpresa = value
            End Set
        End Property

        Public Property Obra As String
            Get
                Return strObra
            End Get
            Set(ByVal value As String)
                strObra = value
            End Set
        End Property

        Public Property Venda As Integer
            Get
                Return intVenda
            End Get
            Set(ByVal value As Integer)
                intVenda = value
            End Set
        End Property

        Public Property TipoParcela As String
            Get
                Return strTipoParcela
            End Get
            Set(ByVal value As String)
                strTipoParcela = value
            End Set
        End Property

        Public Property Parcela As Integer
            Get
                Return intParcela
            End Get
            Set(ByVal value As Integer)
                intParcela = value
            End Set
        End Property

        Public Property ParcelaGeral As Integer
            Get
                Return intParcelaGeral
            End Get
            Set(ByVal value As Integer)
                intParcelaGeral = value
            End Set
        End Property

    End Class

#Region " Relatórios - Atualização Monetária"

    ''' <summary>
    ''' Returns SQL comparing correction totals per adjustment index between two month tables. The
    ''' table names go into the FROM clauses unquoted and unescaped, so callers must pass real table
    ''' names. listaEmpresaObra is passed to dbo.fn_ListEmpObr with ',' as separator, and only rows
    ''' whose company and work appear in that list are counted.
    ''' </summary>
    Public Function SQL_RelAtualizacaoMonetaria_Indices(ByVal nomeTabelaMesAnterior As String,
                                                        ByVal nomeTabelaMesReferencia As String,
                                                        ByVal listaEmpresaObra As String) As String
        Try
            ' In each month block, Vendas is left-joined, but the inner join to Pessoas on its
            ' client code drops parcels whose sale or client is not found. The UNION with
            ' Recebidas lets both open and received parcels supply the index, and duplicate rows
            ' collapse.
            Dim SQL As New System.Text.StringBuilder
            ' For each month table this sums ValCorrecao per adjustment index, then subtracts the
            ' previous month's total from the reference month's. Example: 1,200.00 before and
            ' 1,350.00 now gives a Diferenca of 150.00. The full outer join keeps every index from
            ' both months. An index missing from the reference month shows 0 there and a
            ' difference equal to minus its previous total. An index found only in the reference
            ' month shows 0 for the previous month.
            SQL.Append(String.Format(" SELECT COALESCE(MesAnterior.IdxReaj_Prc, MesReferencia.IdxReaj_Prc) AS Indice,  
                            COALESCE(MesAnterior.Valor, 0) As ValorMesAnterior,  
                            COALESCE(MesReferencia.Valor,0) AS ValorMesReferencia,  
                            COALESCE(MesReferencia.Valor,0) - COALESCE(MesAnterior.Valor,0) As Diferenca 
                       FROM (   
                         Select IdxReaj_Prc, SUM(ValCorrecao_crc1) As Valor 
                         FROM ( 
                         Select   Empresa_crc As Empresa_crc1, Obra_crc As Obra_crc1, 
                               NumVend_crc AS NumVend_crc1, Tipo_crc AS Tipo_crc1, 
                               NumParc_crc As NumParc_crc1, NumParcGer_crc As NumParcGer_crc1, 
                               (ValPrincipal_crc + ValJurosComp_crc + ValCorrecao_crc) AS ValParcela_crc1, 
                               ValPrincipal_crc As ValPrincipal_crc1, 
                               ValCorrecao_crc AS ValCorrecao_crc1, 
                               ValJurosComp_crc As ValJurosComp_crc1, 
                               Pessoas.cod_pes AS cod_pes1,  
                               Pessoas.nome_pes As nome_pes1,  
                               ContasReceber.IdxReaj_Prc 
                         FROM {0}
                         INNER Join dbo.fn_ListEmpObr('{1}',',') 
                            On Empresa_crc = Empresa 
                            AND Obra_crc = obra 
                         LEFT JOIN ( 
                                  SELECT Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven 
                                  FROM Vendas 
                                  UNION 
                                  SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec 
                                  FROM VendasRecebidas 
                         ) Vendas 
                            ON Empresa_crc = Vendas.Empresa_ven 
                            And Obra_crc = Vendas.Obra_Ven 
                            AND NumVend_crc = Vendas.Num_Ven 
                         INNER JOIN Pessoas 
                            ON Pessoas.cod_pes = vendas.Cliente_Ven 
                         INNER JOIN ( 
                                  SELECT Empresa_prc, Obra_Prc, NumVend_prc, 
                                        Tipo_Prc, NumParc_Prc, NumParcGer_Prc, IdxReaj_Prc 
                                  FROM ContasReceber 
                                  UNION 
                                  SELECT Empresa_rec, Obra_Rec, NumVend_Rec,  
                                        Tipo_Rec, NumParc_Rec, NumParcGer_Rec, IdxReaj_Rec 
                                  FROM Recebidas 
                         ) AS ContasReceber
                            ON Empresa_crc = ContasReceber.Empresa_prc 
                            And Obra_crc = ContasReceber.Obra_Prc 
                            AND NumVend_crc = ContasReceber.NumVend_prc 
                            And Tipo_crc = ContasReceber.Tipo_Prc 
                            AND NumParc_crc = ContasReceber.NumParc_Prc 
                            And NumParcGer_crc = ContasReceber.NumParcGer_Prc 
                         ) AS Consulta GROUP BY IdxReaj_Prc 
                       ) AS MesAnterior 
                       FULL OUTER JOIN 
                       (SELECT IdxReaj_Prc, SUM(ValCorrecao_crc1) AS Valor 
                         FROM ( 
                         SELECT   Empresa_crc AS Empresa_crc1, Obra_crc AS Obra_crc1, 
                               NumVend_crc AS NumVend_crc1, Tipo_crc AS Tipo_crc1, 
                               NumParc_crc AS NumParc_crc1, NumParcGer_crc AS NumParcGer_crc1, 
                               (ValPrincipal_crc + ValJurosComp_crc + ValCorrecao_crc) AS ValParcela_crc1, 
                               ValPrincipal_crc AS ValPrincipal_crc1, 
                               ValCorrecao_crc AS ValCorrecao_crc1, 
                               ValJurosComp_crc AS ValJurosComp_crc1, 
                               Pessoas.cod_pes AS cod_pes1,  
                               Pessoas.nome_pes AS nome_pes1,  
                               ContasReceber.IdxReaj_Prc
                        FROM {2}
                         INNER Join dbo.fn_ListEmpObr('{3}',',') 
                            On Empresa_crc = Empresa 
                            AND Obra_crc = obra 
                         LEFT JOIN ( 
                                  SELECT Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven 
                                  FROM Vendas 
                                  UNION 
                                  SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec 
                                  FROM VendasRecebidas 
                         ) Vendas 
                            ON Empresa_crc = Vendas.Empresa_ven 
                            And Obra_crc = Vendas.Obra_Ven 
                            AND NumVend_crc = Vendas.Num_Ven 
                         INNER JOIN Pessoas 
                            ON Pessoas.cod_pes = vendas.Cliente_Ven 
                         INNER JOIN ( 
                                  SELECT Empresa_prc, Obra_Prc, NumVend_prc, 
                                        Tipo_Prc, NumParc_Prc, NumParcGer_Prc, IdxReaj_Prc 
                                  FROM ContasReceber 
                                  UNION 
                                  SELECT Empresa_rec, Obra_Rec, NumVend_Rec,  
                                        Tipo_Rec, NumParc_Rec, NumParcGer_Rec, IdxReaj_Rec 
                                  FROM Recebidas 
                         ) AS ContasReceber
                            ON Empresa_crc = ContasReceber.Empresa_prc 
                            And Obra_crc = ContasReceber.Obra_Prc 
                            AND NumVend_crc = ContasReceber.NumVend_prc 
                            And Tipo_crc = ContasReceber.Tipo_Prc 
                            AND NumParc_crc = ContasReceber.NumParc_Prc 
                            And NumParcGer_crc = ContasReceber.NumParcGer_Prc 
                         ) AS Consulta GROUP BY IdxReaj_Prc 
                       ) AS MesReferencia 
                       ON MesReferencia.IdxReaj_Prc = MesAnterior.IdxReaj_Prc ", nomeTabelaMesAnterior, Replace(listaEmpresaObra, "'", "''"), nomeTabelaMesReferencia, Replace(listaEmpresaObra, "'", "''")))
            SQL_RelAtualizacaoMonetaria_Indices = SQL.ToString
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns SQL that produces one row with the summed parcel value, principal, correction and
    ''' compound interest for the listed companies and works in the given table. The parcel value
    ''' per row is principal + interest + correction, for example 1000 + 50 + 20 = 1070. If any part
    ''' is NULL, that row's parcel value is NULL and SUM skips it. When no row matches, every sum
    ''' comes back NULL rather than 0.
    ''' </summary>
    Public Function SQL_RelAtualizacaoMonetariaMes(ByVal nomeTabela As String,
                                                   ByVal listaEmpresaObra As String) As String
        Try
            Dim SQL As New System.Text.StringBuilder
            ' For received parcels the date column is taken from DataVenci_Rec, so Data_prc1 mixes
            ' open due dates and received due dates. It only feeds the inner query and is not
            ' summed.
            SQL.Append(String.Format(" SELECT SUM(ValParcela_crc1) AS ValParcela_crc, 
                            SUM(ValPrincipal_crc1) AS ValPrincipal_crc, 
                            SUM(ValCorrecao_crc1) AS ValCorrecao_crc, 
                            SUM(ValJurosComp_crc1) AS ValJurosComp_crc 
                            FROM (
                            SELECT Empresa_crc AS Empresa_crc1, Obra_crc AS Obra_crc1, descr_obr AS DescObra_crc1, 
                                     NumVend_crc AS NumVend_crc1, Tipo_crc AS Tipo_crc1, 
                                     NumParc_crc AS NumParc_crc1, NumParcGer_crc AS NumParcGer_crc1, 
                                     (ValPrincipal_crc + ValJurosComp_crc + ValCorrecao_crc) AS ValParcela_crc1, 
                                     ValPrincipal_crc AS ValPrincipal_crc1, 
                                     ValCorrecao_crc AS ValCorrecao_crc1, 
                                     ValJurosComp_crc AS ValJurosComp_crc1, 
                                     Pessoas.cod_pes AS cod_pes1,  
                                     Pessoas.nome_pes AS nome_pes1,  
                                     ContasReceber.IdxReaj_Prc, ContasReceber.Data_prc AS Data_prc1 
                               FROM {0}
                               INNER join dbo.fn_ListEmpObr('{1}',',') 
                                  ON Empresa_crc = Empresa 
                                  AND Obra_crc = obra
                                  LEFT JOIN ( 
                                        SELECT Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven 
                                        FROM Vendas 
                                        UNION 
                                        SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec 
                                        FROM VendasRecebidas 
                               ) Vendas 
                                  ON Empresa_crc = Vendas.Empresa_ven 
                                  AND Obra_crc = Vendas.Obra_Ven 
                                  AND NumVend_crc = Vendas.Num_Ven 
                               INNER JOIN Pessoas 
                                  ON Pessoas.cod_pes = vendas.Cliente_Ven
                                INNER JOIN ( 
                                        SELECT Empresa_prc, Obra_Prc, NumVend_prc, 
                                              Tipo_Prc, NumParc_Prc, NumParcGer_Prc, IdxReaj_Prc, Data_prc 
                                        FROM ContasReceber 
                                        UNION 
                                        SELECT Empresa_rec, Obra_Rec, NumVend_Rec,  
                                              Tipo_Rec, NumParc_Rec, NumParcGer_Rec, IdxReaj_Rec, DataVenci_Rec 
                                        FROM Recebidas 
                               ) AS ContasReceber 
                                  ON Empresa_crc = ContasReceber.Empresa_prc 
                                  AND Obra_crc = ContasReceber.Obra_Prc 
                                  AND NumVend_crc = ContasReceber.NumVend_prc 
                                  AND Tipo_crc = ContasReceber.Tipo_Prc 
                                  AND NumParc_crc = ContasReceber.NumParc_Prc 
                                  AND NumParcGer_crc = ContasReceber.NumParcGer_Prc 
                               INNER JOIN Obras 
                                  ON Obra_crc = cod_obr 
                           ) x  ", nomeTabela, Replace(listaEmpresaObra, "'", "''")))
            Return SQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " Relatórios - Relatório Faixa de Comissão"

    ''' <summary>
    ''' Metodo utilizado para retornar o valor da faixa para o ctrlUsoGeral.
    ''' Valida se vende foi cancelada pelo cliente ou pela imobiliaria verificando os dias de cancelamento
    ''' com dias da faixa
    ''' </summary>
    ''' <param name="obraFaixa">Parametro para consultar no where</param>
    ''' <param name="empresaFaixa">Parametro para consultar no where</param>
    ''' <returns>Retorna numero da faixa</returns>
    ''' <history>22/06/2015-11.4.2.4-Criação do Método </history>
    Public Function ValidarEnquadramentoFaixa(ByVal diasCancelado As Integer, _
                                              ByVal situacaoVenda As Integer, _
                                              ByVal empresaFaixa As Integer, _
                                              ByVal obraFaixa As String) As Integer

        ' Loads every band for the company and work and returns the Num_fcc of the first one that
        ' fits. It fits when diasCancelado lies in the inclusive range DiaInicio_fcc..DiaFim_fcc
        ' and the band's situation equals situacaoVenda or is 2. Example: 45 days against a band
        ' of 31 to 60 with situation 2 matches whatever the sale situation is. The query has no
        ' ORDER BY, so with overlapping ranges the row order the server returns decides.
        Try
            'Variaveis
            Dim daoVendas As New Repositorio.Vendas
            Dim SQL As New System.Text.StringBuilder
            Dim rec As New Recordset
            ' A result of 0 means no band applied. The caller gets it both when there are no bands
            ' and when none fits.
            Dim numFaixa As Integer = 0

            SQL.Append(String.Format(" SELECT * FROM FaixaComissaoCota AS fcc " & _
                                     " WHERE fcc.Empresa_fcc = {0} " & _
                                     " AND fcc.Obra_fcc = '{1}' ", empresaFaixa, _
                                                                   Replace(obraFaixa, "'", "''")))
            'Executar o sql
            rec = daoVendas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
            'Percorre o recordset
            While Not rec.EOF
                'Valida se faixs é a faixa que atende a venda
                'O status 2 do sistema, venda cancelada
                If (diasCancelado >= rec.Fields("DiaInicio_fcc").Value And diasCancelado <= rec.Fields("DiaFim_fcc").Value) AndAlso _
                    (situacaoVenda = rec.Fields("Situacao_fcc").Value Or rec.Fields("Situacao_fcc").Value = 2) Then
                    'Se caiu dentro da faixa
                    numFaixa = rec.Fields("Num_fcc").Value
                    ' The first match ends the search immediately. Later rows are never examined.
                    Return numFaixa
                End If
                ' Without MoveNext the While would test the same row forever.
                rec.MoveNext()
            End While

            Return numFaixa

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Metodo utilizado para buscar o valor da faixa de comissão determinado 
    ''' </summary>
    ''' <param name="numeroFaixa">Parametro para consultar no where</param>
    ''' <param name="empresaFaixa">Parametro para consultar no where</param>
    ''' <param name="obraFaixa">Parametro para consultar no where</param>
    ''' <returns>Verdadeiro ou Falso</returns>
    ''' <history>22/06/2015-11.4.2.4-Criação do Método </history>
    Public Function VerificarCancelComLiberadas(ByVal numeroFaixa As Integer, _
                                                ByVal empresaFaixa As Integer, _
                                                ByVal obraFaixa As String) As Boolean

        ' Returns the CancelarComissoesLiberadas_fcc flag of one specific band, identified by
        ' number, company and work. There is no EOF check, so when the band does not exist,
        ' reading the field raises an ADO error that propagates to the caller.
        Try

            'Variaveis
            Dim daoVendas As New Repositorio.Vendas
            Dim SQL As New System.Text.StringBuilder
            Dim recFaixaComissaoCota As New Recordset

            SQL.Append(String.Format(" SELECT * FROM FaixaComissaoCota" & _
                                     " WHERE Num_fcc = {0}" & _
                                     " And Empresa_fcc = {1}" & _
                                     " And Obra_fcc = '{2}' ", numeroFaixa, _
                                                               empresaFaixa, _
                                                               Replace(obraFaixa, "'", "''")))

            recFaixaComissaoCota = daoVendas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            ' CType turns the stored flag into Boolean. A numeric value is True when nonzero.
            Return CType(recFaixaComissaoCota.Fields.Item("CancelarComissoesLiberadas_fcc").Value, Boolean)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Metodo utilizado para verificar se venda possui comissões pagas
    ''' </summary>
    ''' <param name="numeroVenda">Parametro para consultar no where </param>
    ''' <param name="empresa">Parametro para consultar no where</param>
    ''' <param name="obra">Parametro para consultar no where</param>
    ''' <returns>0 - Não possui comissao paga, 1- Possui comissao Paga</returns>
    ''' <history>03/07/2015 - Criação do Método  </history>
    Public Function VerificarPossuiComPaga(ByVal numeroVenda As Integer, _
                                           ByVal empresa As Integer, _
                                           ByVal obra As String) As Integer
        ' Only the existence of a matching row matters. Any ControleComissao row for the sale with
        ' Status_ctrc 2 gives 1, regardless of how many there are or their values.
        Try
            'Para verificar se a venda possui comissao paga, é verificado se possui controle com o status paga
            'Status de Pagamento 2 Pago

            'Variavel
            Dim daoControleComissao As New Talledex.UAU.Repositorio.ControleComissao
            Dim SQL As New System.Text.StringBuilder
            Dim recPagas As New Recordset
            Dim resultado As Integer = 0

            SQL.Append(String.Format(" SELECT * From ControleComissao
                          WHERE Empresa_ctrc = {0} AND Obra_ctrc = '{1}' AND NumVend_ctrc = {2} AND Status_ctrc = 2 ", empresa, _
                                                                                                                       Replace(obra, "'", "''"), _
                                                                                                                       numeroVenda))

            ' This query goes through the ControleComissao repository rather than the Vendas one
            ' used by the other lookups.
            recPagas = daoControleComissao.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            'Verifica se o recordset esta vazio
            If Not recPagas.EOF Then
                'Se não esta vazio, possui paga
                resultado = 1
            Else
                'Se não posssui Pagas
                resultado = 0
            End If
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''Metodo utilizado para buscar o valor se faixa determinada reembolsa comissão pagas
    ''' </summary>
    ''' <param name="numeroFaixa">Parametro para consultar no where</param>
    ''' <param name="empresa">Parametro para consultar no where</param>
    ''' <param name="obra">Parametro para consultar no where</param>
    ''' <returns> 1-Verdadeio ou 0-Falso </returns>
    ''' <history>03/07/2015 - Criação do Método  </history>
    Public Function VerificarReenbolsoComPagas(ByVal numeroFaixa As Integer, _
                                                     ByVal empresa As Integer, _
                                                     ByVal obra As String) As Integer
        ' Reads ReembolsarComissaoesPagas_fcc from the band row and converts it implicitly to
        ' Integer on return. As in VerificarCancelComLiberadas, there is no EOF check, so a
        ' missing band raises an error instead of returning 0.
        Try
            'Variaveis
            Dim daoVendas As New Repositorio.Vendas
            Dim SQL As New System.Text.StringBuilder
            Dim recFaixa As New Recordset

            SQL.Append(String.Format(" SELECT * From FaixaComissaoCota
                          WHERE Num_fcc = {0} AND Empresa_fcc = {1}  AND Obra_fcc = '{2}'", numeroFaixa, _
                                                                                            empresa, _
                                                                                            Replace(obra, "'", "''")))

            recFaixa = daoVendas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            Return (recFaixa.Fields.Item("ReembolsarComissaoesPagas_fcc").Value)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Metodo utilizado para verificar situado venda
    ''' </summary>
    ''' <param name="numeroVenda">Parametro para consultar no where</param>
    ''' <param name="empresa">Parametro para consultar no where</param>
    ''' <param name="obra">Parametro para consultar no where</param>
    ''' <returns>0 - Cancelado, 1- Vigente </returns>
    ''' <history>03/07/2015 - Criação do Método  </history>
    Public Function VerificarSituacaoVenda(ByVal numeroVenda As Integer, _
                                           ByVal empresa As Integer, _
                                           ByVal obra As String) As Byte

        ' Decides the sale status by existence alone. It looks for received-sale rows in
        ' VendasRecebidas that have at least one matching parcel in Recebidas for this company,
        ' work and sale.
        Try
            'Variavel
            Dim daoVendas As New Talledex.UAU.Repositorio.Vendas
            Dim SQL As New System.Text.StringBuilder
            Dim recPagas As New Recordset
            Dim resultado As Byte = 0

            ' The LEFT JOIN to CustasTipo and the ORDER BY do not change whether any row exists,
            ' so they have no effect on the result.
            SQL.Append(String.Format(" SELECT * FROM   VendasRecebidas
                          INNER JOIN Recebidas
                           ON  VendasRecebidas.Empresa_VRec = Recebidas.Empresa_Rec
                           AND VendasRecebidas.Obra_VRec = Recebidas.Obra_Rec
                           AND VendasRecebidas.Num_VRec = Recebidas.NumVend_Rec
                          LEFT JOIN CustasTipo
                           ON  CustasTipo.Num_Ctp = Recebidas.NumCtp_Rec
                          WHERE  Recebidas.Obra_Rec = '{0}'
                           AND Recebidas.NumVend_Rec = {1}
                           AND Recebidas.Empresa_rec = {2}
                          ORDER BY Recebidas.Data_Rec ", Replace(obra, "'", "''"), _
                                                         numeroVenda, _
                                                         empresa))


            recPagas = daoVendas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            'Verifica se o recordset esta vazio
            If Not recPagas.EOF Then
                'Se não esta vazio, possui paga
                resultado = 0
            Else
                'Se não posssui Pagas
                resultado = 1
            End If
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Metodo utilizado para buscar porcentagem da proxima venda, caso ea faixa reenbolsse a proxima venda
    ''' </summary>
    ''' <param name="numeroFaixa">Parametro para consultar no where</param>
    ''' <param name="empresa">Parametro para consultar no where</param>
    ''' <param name="obra">Parametro para consultar no where</param>
    ''' <returns>Porcentagem da proxima venda</returns>
    ''' <history>03/07/2015 - Criação do Método  </history>
    Public Function BuscarPorcProxVen(ByVal numeroFaixa As Integer, _
                                            ByVal empresa As Integer, _
                                            ByVal obra As String) As Double
        ' Returns PorcentComissaoProxVenda_fcc for the band, or 0 when the band row does not
        ' exist. This lookup, unlike the other band lookups, checks EOF before reading.
        Try
            'Variaveis
            Dim daoVendas As New Repositorio.Vendas
            Dim SQL As New System.Text.StringBuilder
            Dim recFaixa As New Recordset
            Dim resultado As Double = 0

            SQL.Append(String.Format(" SELECT * From FaixaComissaoCota
                          WHERE Num_fcc = {0} AND Empresa_fcc = {1}  AND Obra_fcc = '{2}'", numeroFaixa, _
                                                                                            empresa, _
                                                                                            Replace(obra, "'", "''")))

            recFaixa = daoVendas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            If Not recFaixa.EOF Then
                resultado = recFaixa.Fields.Item("PorcentComissaoProxVenda_fcc").Value
            Else
                resultado = 0
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " Relatórios - Valores dos Imóveis"

    Public Function Valor_RelAtualizacao_Imovel(ByVal listaEmpresaObra As String,
                                                ByVal campoPersonalizado As String,
                                                ByVal empresaPerson As Integer) As Double
        ' Sums a per-unit custom field in two steps. First it finds in CampoPer which UnidadePer
        ' column holds the field described by campoPersonalizado for empresaPerson. Then it reads
        ' that column for every listed company and work where it is not empty or NULL and
        ' Vendido_unid is 0 or 2. It returns 0.0 when no field definition exists.
        Try
            'Variavéis
            Dim SQL As New System.Text.StringBuilder
            Dim daoVendas As New Repositorio.Vendas
            Dim rec As New Recordset
            Dim resultado As Double = 0.0

            SQL.Append(String.Format(" SELECT Empresa_cper, NumProd_cper, Campo_cper
                        FROM CampoPer 
                        WHERE Empresa_cper = {0}
                        And Desc_cper = '{1}' ", empresaPerson, Replace(campoPersonalizado, "'", "''")))

            rec = daoVendas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            ' With no CampoPer row there is no column to read, so the second query is never built.
            If rec.EOF Then Return resultado

            SQL.Clear()
            ' The column name from Campo_cper is placed directly into SELECT and WHERE as an
            ' identifier, not as a quoted literal. Only the first CampoPer row is used when
            ' several match. Comparing it with '' means the column holds text.
            SQL.Append(String.Format(" SELECT {0} AS Valor FROM UnidadePer 
                          INNER join dbo.fn_ListEmpObr('{1}',',') 
                          ON Empresa_unid = Empresa  AND Obra_unid = obra WHERE {2} <> '' AND {3} IS NOT NULL
                          AND (Vendido_unid = 0 or Vendido_unid = 2)  ", _
                                       rec.Fields("Campo_cper").Value, _
                                       Replace(listaEmpresaObra, "'", "''"), _
                                       rec.Fields("Campo_cper").Value, _
                                       rec.Fields("Campo_cper").Value))

            rec = New Recordset

            rec = daoVendas.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            While Not rec.EOF

                ' Each value goes through MetodosGerais.Dbl before being added. Example: two units
                ' whose values convert to 100000 and 250000 give 350000.
                resultado += MetodosGerais.Dbl(rec.Fields("Valor").Value)

                rec.MoveNext()
            End While

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
