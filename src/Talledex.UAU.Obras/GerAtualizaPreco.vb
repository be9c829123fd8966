' Summarises a recordset of purchased-input records into one price row per input code, or per code
' and unit, in a DataTable. SelecionarInsumosItensComprados walks the records in order and uses
' GerConversaoUnid to scale prices between units. It keeps one working row open while consecutive
' records share the same key, then closes it. CriarDataTableConsultar defines the result schema,
' and CriarDataTableRow makes each zero-filled working row for that schema.
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB


Public Class GerAtualizaPreco

    ''' <summary>
    ''' Groups only adjacent records, so the records must arrive ordered by Cod_Ins (and by
    ''' CodUn_UnIns when Tipo is 2); otherwise one input yields several rows. The first record of a
    ''' group seeds every column, and later records only update the last, lowest, highest and
    ''' average purchase values. An empty recordset returns an empty table.
    ''' </summary>
    Public Function SelecionarInsumosItensComprados(Tipo As Integer, Insumos As InsumosGeral) As DataTable

        Dim Dr = Insumos.DefaultView

        Dim TableConsultar As DataTable = CriarDataTableConsultar()
        Dim RowConsultar = CriarDataTableRow(TableConsultar)

        Dim CodigoInsumo As String = ""
        Dim Cu, Un_Proc As String
        Dim Valor_item_Convertido As Double
        Dim ContUnid As Integer
        Dim Medio As Integer
        Dim Unidade As String = ""
        Dim Preco_ilpr_Convertido As Double

        Dim Cm As New GerConversaoUnid
        ' When Tipo equals this value, valor_item is used as is without unit conversion, and a
        ' change of unit also starts a new group.
        Dim ItensComprados As Integer = 2
        Try
            ' MoveFirst runs only when there is a record, so an empty set reaches the loop with
            ' EOF already true.
            If Dr.EOF = False Then Dr.MoveFirst()
            Do While Not Dr.EOF 'vou popular uma nova DataTable

                ' The factor is reset so a failed or skipped conversion leaves 0 rather than the
                ' previous record's factor; the value is multiplied by whatever ContUnid holds
                ' after Converter returns.
                ContUnid = 0

                If Tipo <> ItensComprados Then
                    'Converter para converter as quantidades e preço
                    Cu = Dr.Fields("CodUn_UnIns").Value
                    Un_Proc = Dr.Fields("UN_Proc").Value
                    Cm.Converter(0, 1, ContUnid, Cu, Un_Proc, 0, False, True, "", "")
                    Valor_item_Convertido = Dr.Fields("valor_item").Value * ContUnid
                Else
                    Valor_item_Convertido = Dr.Fields("valor_item").Value
                End If

                Preco_ilpr_Convertido = 0
                ContUnid = 0

                ' The reference price is converted only when positive. Otherwise PrecoRef stays 0
                ' and DtPrecoRef stays empty.
                If Dbl(Dr.Fields("Preco_ilpr").Value) > 0 Then
                    Cu = Dr.Fields("CodUn_UnIns").Value
                    Un_Proc = Dr.Fields("Unidade_ilpr").Value
                    Cm.Converter(0, 1, ContUnid, Cu, Un_Proc, 0, False, True, "", "")
                    Preco_ilpr_Convertido = Dr.Fields("Preco_ilpr").Value * ContUnid
                End If
                    
                '"Codigo", typeof(string), "DescInsumo", typeof(string), "Unid", typeof(string), "UltCompra", typeof(double), "Menor", typeof(double), "Maior", typeof(double), "Medio", typeof(double), "InsGerais", typeof(double),
                '"Orc", typeof(double), "PrecoRef", typeof(double), "PrecoMeta", typeof(double), "AcordoCorporativo", typeof(double), "DescAcordo", typeof(string), "DtUltComp", typeof(string),
                '"DtMenorPreco", typeof(string), "DtMaiorPreco", typeof(string), "DtPrecoOrc", typeof(string), "DtPrecoRef", typeof(string)
                If CodigoInsumo <> Dr.Fields("Cod_Ins").Value Or (Tipo = ItensComprados And Unidade <> Dr.Fields("CodUn_UnIns").Value) Then
                    ' An empty Codigo means no group is open yet, which is true on the first
                    ' record. The blank starting row is then reused instead of being added.
                    If Not String.IsNullOrEmpty(RowConsultar("Codigo")) Then
                        ' Medio holds the running sum until now. For example, values 10, 20 and 30
                        ' give a sum of 60 and a count of 3, which stores 20.
                        RowConsultar("Medio") = RowConsultar("Medio") / Medio
                        TableConsultar.Rows.Add(RowConsultar)
                        RowConsultar = CriarDataTableRow(TableConsultar)
                    End If

                    ' The opening record always counts once in the average, even if its value is
                    ' 0. Later records count only when positive.
                    Medio = 1

                    RowConsultar("Codigo") = Dr.Fields("Cod_Ins").Value
                    RowConsultar("DescInsumo") = Dr.Fields("Descr_Ins").Value
                    RowConsultar("Unid") = Dr.Fields("CodUn_UnIns").Value
                    RowConsultar("UltCompra") = Valor_item_Convertido
                    RowConsultar("Menor") = Valor_item_Convertido
                    RowConsultar("Medio") = Valor_item_Convertido
                    RowConsultar("Maior") = Valor_item_Convertido
                    RowConsultar("InsGerais") = Dr.Fields("Preco_ins").Value
                    RowConsultar("Orc") = Dr.Fields("Preco_cio").Value
                    RowConsultar("PrecoRef") = Preco_ilpr_Convertido
                    RowConsultar("PrecoMeta") = Dr.Fields("PrecoMeta_PrecoMeta").Value
                    RowConsultar("AcordoCorporativo") = Dr.Fields("PrecoAcordo").Value
                    RowConsultar("DescAcordo") = Dr.Fields("DescAcordo").Value
                    ' These dates are left empty when the opening value is not positive. The three
                    ' update blocks below test for a non-empty date, so for that group they never
                    ' run.
                    RowConsultar("DtUltComp") = If(Valor_item_Convertido > 0, Dr.Fields("DataProc").Value, String.Empty)
                    RowConsultar("DtMenorPreco") = If(Valor_item_Convertido > 0, Dr.Fields("DataProc").Value, String.Empty)
                    RowConsultar("DtMaiorPreco") = If(Valor_item_Convertido > 0, Dr.Fields("DataProc").Value, String.Empty)
                    RowConsultar("DtPrecoOrc") = Dr.Fields("DtCot_cio").Value
                    RowConsultar("DtPrecoRef") = If(Preco_ilpr_Convertido > 0, Dr.Fields("DataCot_ilpr").Value, String.Empty)
                 
                Else

                    If Valor_item_Convertido > 0 And Not String.IsNullOrEmpty(RowConsultar("DtUltComp")) Then
                        ' Dates are stored as strings and parsed with CDate under the current
                        ' culture. Using >= lets a later record with the same date replace the
                        ' last purchase.
                        If CDate(Dr.Fields("DataProc").Value) >= CDate(RowConsultar("DtUltComp")) Then
                            RowConsultar("DtUltComp") = Dr.Fields("DataProc").Value
                            RowConsultar("UltCompra") = Valor_item_Convertido
                        End If
                    End If

                    If Valor_item_Convertido > 0 And Not String.IsNullOrEmpty(RowConsultar("DtMenorPreco")) Then
                        ' A tie is broken by the later date: 12 on one day, then 12 on a later
                        ' day, keeps 12 with the later date. A stored Menor of 0 is always
                        ' replaced.
                        If (Dbl(Valor_item_Convertido) < Dbl(RowConsultar("Menor"))) Or (Dbl(Valor_item_Convertido) = Dbl(RowConsultar("Menor")) And CDate(Dr.Fields("DataProc").Value) > CDate(RowConsultar("DtMenorPreco"))) Or Dbl(RowConsultar("Menor")) = 0 Then
                            RowConsultar("Menor") = Valor_item_Convertido
                            RowConsultar("DtMenorPreco") = Dr.Fields("DataProc").Value
                        End If
                    End If

                    If Valor_item_Convertido > 0 Then
                        RowConsultar("Medio") += Valor_item_Convertido
                        Medio += 1
                    End If

                    If Valor_item_Convertido > 0 And Not String.IsNullOrEmpty(RowConsultar("DtMaiorPreco")) Then
                        ' This mirrors the lowest-price rule but has no zero case, because any
                        ' positive value exceeds a stored 0.
                        If (Dbl(Valor_item_Convertido) > Dbl(RowConsultar("Maior"))) Or (Dbl(Valor_item_Convertido) = Dbl(RowConsultar("Maior")) And CDate(Dr.Fields("DataProc").Value) > CDate(RowConsultar("DtMaiorPreco"))) Then
                            RowConsultar("Maior") = Valor_item_Convertido
                            RowConsultar("DtMaiorPreco") = Dr.Fields("DataProc").Value
                        End If
                    End If


                End If
                ' The current key is remembered so the next record can tell whether it continues
                ' this group.
                CodigoInsumo = Dr.Fields("Cod_Ins").Value
                Unidade = Dr.Fields("CodUn_UnIns").Value
                Dr.MoveNext()

            Loop

            ' The last open group has no following key change, so it is averaged and added here.
            If Not String.IsNullOrEmpty(RowConsultar("Codigo")) Then
                RowConsultar("Medio") = RowConsultar("Medio") / Medio
                TableConsultar.Rows.Add(RowConsultar)
            End If

            Return TableConsultar

        Catch ex As Exception
            ' The exception is rethrown unchanged with its stack trace; nothing is handled here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Date columns are strings so an empty string can mean "no date", which the emptiness checks
    ''' above rely on.
    ''' </summary>
    Public Function CriarDataTableConsultar() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("Codigo", GetType(String))
        dt.Columns.Add("DescInsumo", GetType(String))
        dt.Columns.Add("Unid", GetType(String))
        dt.Columns.Add("UltCompra", GetType(Double))
        dt.Columns.Add("Menor", GetType(Double))
        dt.Columns.Add("Maior", GetType(Double))
        dt.Columns.Add("Medio", GetType(Double))
        dt.Columns.Add("InsGerais", GetType(Double))
        dt.Columns.Add("Orc", GetType(Double))
        dt.Columns.Add("PrecoRef", GetType(Double))
        dt.Columns.Add("PrecoMeta", GetType(Double))
        dt.Columns.Add("AcordoCorporativo", GetType(Double))
        dt.Columns.Add("DescAcordo", GetType(String))
        dt.Columns.Add("DtUltComp", GetType(String))
        dt.Columns.Add("DtMenorPreco", GetType(String))
        dt.Columns.Add("DtMaiorPreco", GetType(String))
        dt.Columns.Add("DtPrecoOrc", GetType(String))
        dt.Columns.Add("DtPrecoRef", GetType(String))
        Return dt
    End Function

    Public Function CriarDataTableRow(tabela As Object) As DataRow

        ' NewRow creates a row with the table's schema but does not attach it. It joins the table
        ' only through Rows.Add. The parameter is typed Object, so this call is late-bound.
        Dim Row As DataRow = tabela.NewRow
        ' Defaults are "" and 0 rather than DBNull, so String.IsNullOrEmpty and the arithmetic on
        ' Medio work on a fresh row.
        Row("Codigo") = ""
        Row("DescInsumo") = ""
        Row("Unid") = ""
        Row("UltCompra") = 0
        Row("Menor") = 0
        Row("Maior") = 0
        Row("Medio") = 0
        Row("InsGerais") = 0
        Row("Orc") = 0
        Row("PrecoRef") = 0
        Row("PrecoMeta") = 0
        Row("AcordoCorporativo") = 0
        Row("DescAcordo") = ""
        Row("DtUltComp") = ""
        Row("DtMenorPreco") = ""
        Row("DtMaiorPreco") = ""
        Row("DtPrecoOrc") = ""
        Row("DtPrecoRef") = ""
        Return Row
    End Function

End Class
