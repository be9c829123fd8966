' Reads, checks and partly updates sales-model data: the ModeloVenda header and its related rows
' for installment lines, obra links, index plans, caps, insurance, taxes and parcel types. Most
' queries set filters, joins and result columns on a data-access entity, call Query.Load and
' return that entity, so callers walk its DefaultView with EOF and MoveNext. A few build SQL text
' by concatenation and either return an ADO Recordset from LoadSqlRecordset or run it through
' ExecuteSql. The validation and calculation methods call the query methods first and then loop
' over the rows. The only field is the dispose flag, so the public methods can be called in any
' order.
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Repositorio
Imports UAUADODB

''' <summary>
''' ComClass exposes the public members of this class to COM clients as well as to .NET callers.
''' </summary>
<ComClass()>
Public Class GerModeloVenda
#Region "Contratos com Componente"
    Implements IDisposable
#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Set by the first Dispose call. The class has no other fields, so disposing only records that
    ''' it ran.
    ''' </summary>
    Private disposedValue As Boolean = False

    ''' <summary>
    ''' Standard dispose pattern: Overridable so a subclass can extend it, and disposing is True
    ''' when the call comes from the public Dispose.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Tells the garbage collector not to run a finalizer for this instance, because Dispose
        ' has already run.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "Funções e Métodos"

    ''' <summary>
    ''' Defaults return active, pending models. Passing Ambos for either filter drops that condition
    ''' entirely. strCamposRetornados is a comma-separated column list, and its pieces are passed on
    ''' as split, without trimming, so "A, B" sends " B" with a leading space.
    ''' </summary>
    Public Function ConsultarTodosModelosVenda(Optional eAtInat As EnumStatusAtivoInativoFiltro = EnumStatusAtivoInativoFiltro.Ativo, Optional ePendAprov As EnumStatusPendenteAprovadoFiltro = EnumStatusPendenteAprovadoFiltro.Pendente, Optional strCamposRetornados As String = Nothing) As ModeloVenda

        Try
            Dim oModeloVenda As New ModeloVenda
            With oModeloVenda
                ' With Nothing, no result columns are added and the query keeps the entity's own
                ' column selection.
                If (Not strCamposRetornados Is Nothing) Then
                    Dim camposSeparados As String() = strCamposRetornados.Split(New Char() {","c})
                    Dim intCount As Integer

                    For intCount = 0 To camposSeparados.GetUpperBound(0)
                        .Query.AddResultColumn(camposSeparados(intCount))
                    Next
                End If

                ' The enum value is assigned straight to the Where parameter, which gives an
                ' equality filter on Atinat_Mven.
                If (eAtInat <> EnumStatusAtivoInativoFiltro.Ambos) Then
                    .Where.Atinat_Mven.Value = eAtInat
                End If

                If (ePendAprov <> EnumStatusPendenteAprovadoFiltro.Ambos) Then
                    .Where.PendAprov_mven.Value = ePendAprov
                End If

                ' Runs the query. The caller reads the rows through the returned object, which is
                ' both the query and the result.
                .Query.Load()
            End With
            Return oModeloVenda

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds an UPDATE by string concatenation. Both values are numeric, so they go in unquoted.
    ''' An UPDATE whose WHERE matches no row changes nothing.
    ''' </summary>
    Public Sub AtualizarAprovPendeModeloVenda(NumModeloVenda As Integer, AprovPendValor As Byte)
        Dim clsModeloVenda As New ModeloVenda
        Dim sql As New Text.StringBuilder

        Try
            ' QuerySource supplies the table name from the entity, so the statement targets the
            ' same table the ModeloVenda queries read.
            sql.Append("UPDATE " & clsModeloVenda.QuerySource & " ")
            sql.Append("SET PendAprov_mven = " & AprovPendValor & " ")
            sql.Append("WHERE Num_Mven = " & NumModeloVenda & " ")

            clsModeloVenda.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Main overload. The value -1 in NumParcelamento or TipoParcelamento means "no filter", and
    ''' the shorter overloads pass -1 to get that. The model number is always filtered. The three
    ''' lookup joins add readable code-plus-description columns to every installment line.
    ''' </summary>
    Public Function ConsultarParcelasModeloVenda(NumModeloVenda As Integer, TipoParcelamento As Enumeradores.TipoParcelamentoModeloVenda, NumParcelamento As Integer) As ModVenParcela
        Dim clsModVenParcela As New ModVenParcela
        Dim oModParcelaVenda As ModVenParcela

        Try
            With clsModVenParcela

                ' Each expression joins code and description with two spaces. For example,
                ' Tipo_par "X" with Descricao_par "Y" gives "X  Y" in the Parcelas column.
                .Query.AddResultExpression("Tipo_par +'  '+ Descricao_par", "Parcelas")
                .Query.AddResultExpression("Cod_tv +'  '+ Descr_tv", "Frequencia")
                .Query.AddResultExpression("Cod_idx +'  '+ Descr_idx", "Reajuste")

                ' A value of 0 gives '0 - Percentual' and every other value gives '1 - Valor'. A
                ' NULL also falls to ELSE, because NULL = 0 is not true in SQL.
                .Query.AddResultExpression("CASE WHEN TipoValor_MvPar = 0 THEN '0 - Percentual' ELSE '1 - Valor' END", "DescTipoValor")
                ' Returning every column of TipoVenc and ModVenParcela lets callers read fields by
                ' name: the flags and dates in VerificarDatasModeloVenda and
                ' TipoParcContrato_MvPar in ValidarModeloRenegociacao.
                .Query.AddResultExpression("TipoVenc.*")
                .Query.AddResultExpression("ModVenParcela.*")
                .Query.AddResultColumn("Tipo_idx")
                .Joins.Add("Parcelas")
                .Joins("Parcelas").TipoPar_MvPar.JoinColumn = "Tipo_par"
                .Joins.Add("TipoVenc")
                .Joins("TipoVenc").Frequencia_MvPar.JoinColumn = "Cod_tv"
                .Joins.Add("Indices")
                .Joins("Indices").Reajuste_MvPar.JoinColumn = "Cod_idx"
                .Where.NumMven_MvPar.Value = NumModeloVenda

                ' The test is greater than -1, so 0 is kept as a real filter value and only the
                ' sentinel skips the filter.
                If NumParcelamento > -1 Then
                    .Where.Num_MvPar.Value = NumParcelamento
                End If

                ' TipoParcelamento is compared with -1 as a number. The overloads pass -1
                ' converted to the enum type to switch the filter off.
                If TipoParcelamento > -1 Then
                    .Where.TipoParcContrato_MvPar.Value = TipoParcelamento
                End If

                .Query.Load()

            End With

            ' oModParcelaVenda points to the same loaded entity, so the caller gets
            ' clsModVenParcela itself.
            oModParcelaVenda = clsModVenParcela

        Catch ex As Exception
            Throw ex
        End Try

        Return oModParcelaVenda
    End Function

    ''' <summary>
    ''' Returns every parcel number of the given parcelling type for the model.
    ''' </summary>
    Public Function ConsultarParcelasModeloVenda(NumModeloVenda As Integer, TipoParcelamento As Enumeradores.TipoParcelamentoModeloVenda) As ModVenParcela
        Return ConsultarParcelasModeloVenda(NumModeloVenda, TipoParcelamento, -1)
    End Function

    ''' <summary>
    ''' Returns every installment line of the model, of any parcelling type.
    ''' </summary>
    Public Function ConsultarParcelasModeloVenda(NumModeloVenda As Integer) As ModVenParcela
        Return ConsultarParcelasModeloVenda(NumModeloVenda, -1, -1)
    End Function

    Public Function ConsultarModeloVendaSeguro(NumModeloVenda As Integer) As ModeloVendaSeguro
        Dim oModeloVendaSeguro As New ModeloVendaSeguro

        With oModeloVendaSeguro
            ' Filters only on Num_mvseg, with no joins or chosen columns, so the entity's rows for
            ' that model come back as loaded.
            .Where.Num_mvseg.Value = NumModeloVenda
            .Query.Load()
        End With

        Return oModeloVendaSeguro
    End Function

    ''' <summary>
    ''' Returns the model's tax rows, each with the description of its contract discount taken from
    ''' DescontoContrato.
    ''' </summary>
    Public Function ConsultarModeloVendaImposto(NumModeloVenda As Integer) As ModeloVendaImposto
        Dim oModeloVendaImposto As New ModeloVendaImposto

        With oModeloVendaImposto
            .Query.AddResultExpression("DescontoContrato.Descr_DescCon")
            .Where.NumMven_mvi.Value = NumModeloVenda
            .Joins.Add("DescontoContrato")
            ' The join links CodDescCon_mvi to Cod_DescCon, so Descr_DescCon comes from the
            ' matching discount row.
            .Joins("DescontoContrato").CodDescCon_mvi.JoinColumn = "Cod_DescCon"
            .Query.Load()
        End With

        Return oModeloVendaImposto
    End Function

    ''' <summary>
    ''' Loads one model by key. When the model is not found, the DefaultView is at EOF, which
    ''' ValidarModeloRenegociacao checks.
    ''' </summary>
    Public Function ConsultarModeloVendaPorChave(NumModeloVenda As Integer) As ModeloVenda
        Dim oModeloVenda As New ModeloVenda
        oModeloVenda.LoadByPrimaryKey(NumModeloVenda)
        Return oModeloVenda
    End Function

    ''' <summary>
    ''' Builds a raw SELECT over models linked to a company and obra. tipoModelo 1 adds DISTINCT and
    ''' extra joins, tipoModelo 2 skips the Tipo_MvObr filter, and any other value filters
    ''' Tipo_MvObr to that value. The query always runs whatever executar holds. consultaSql
    ''' receives the SQL text only when executar is False.
    ''' </summary>
    Public Function ConsultarModeloVenda(obra As String, empresa As Int16, Optional numModeloVenda As Int16 = 0, Optional eAtInat As EnumStatusAtivoInativoFiltro = EnumStatusAtivoInativoFiltro.Ativo, Optional camposRetornados As String = Nothing, Optional executar As Boolean = False, Optional ByRef consultaSql As String = "", Optional tipoModelo As Int16 = 0, Optional penAprov As EnumStatusPendenteAprovadoFiltro = EnumStatusPendenteAprovadoFiltro.Ambos) As Recordset
        Dim sql = New System.Text.StringBuilder
        Dim campos As String()
        Dim j As Integer
        Dim clsModeloVenda As New ModeloVenda
        Dim rst As New RecordsetClass

        With sql

            ' With tipoModelo 1 the INNER JOIN to ModVenParcela returns one row per installment
            ' line. A model with three lines would appear three times without DISTINCT.
            If (tipoModelo = 1) Then
                .Append(" SELECT DISTINCT ")
            Else
                .Append(" SELECT ")
            End If

            ' Split and rejoin with commas, so "A,B,C" goes back into the SELECT as "A,B,C". The
            ' text is inserted as is, and a single column needs no comma.
            If (Not camposRetornados Is Nothing) Then
                campos = camposRetornados.Split(New Char() {","c})
                .Append(campos(0))

                For j = 1 To campos.GetUpperBound(0)
                    .Append(String.Concat(",", campos(j)))
                Next
            Else
                ' Without a column list only ModeloVenda columns are returned, even though
                ' ModVenObr is joined.
                .Append(" ModeloVenda.* ")
            End If

            .AppendLine(" FROM ModeloVenda INNER JOIN ModVenObr ON ModeloVenda.Num_Mven = ModVenObr.NumMven_MvObr ")

            If (tipoModelo = 1) Then
                .AppendLine(" INNER JOIN ModVenParcela ON NumMven_MvPar = ModeloVenda.Num_Mven ")
                ' LEFT JOIN keeps models without a plan row whose BuscaDtContr_MvIdx is 0. The
                ' derived table lists each model with at least one installment flag equal to 0,
                ' and its column is NULL for the other models.
                .AppendLine(" LEFT JOIN ModVenPlanoIdx  ON NumMven_MvIdx = ModeloVenda.Num_Mven AND BuscaDtContr_MvIdx = 0 ")
                .AppendLine(" LEFT JOIN (SELECT DISTINCT NumMven_MvPar ")
                .AppendLine("            FROM   ModVenParcela ")
                .AppendLine("            WHERE  BuscaDtContrJuros_MvPar = 0 ")
                .AppendLine("               OR  BuscaDtContrParc_MvPar  = 0 ")
                .AppendLine("               OR  BuscaDtContrReaj_MvPar  = 0 ")
                .AppendLine("           ) AS GruposComDataInformada ")
                .AppendLine("    ON  ModVenParcela.NumMven_MvPar = GruposComDataInformada.NumMven_MvPar ")
            End If

            ' empresa is numeric and is concatenated unquoted. In obra every single quote is
            ' doubled before quoting, so O'X becomes 'O''X'.
            .AppendLine(String.Concat(" WHERE Empresa_MvObr = ", empresa))
            .AppendLine(String.Concat(" AND ModVenObr.Obra_MvObr = '", Replace(obra, "'", "''"), "'"))

            ' The default of 0, or any negative value, leaves out the model-number filter and
            ' returns all models of the obra.
            If (numModeloVenda > 0) Then
                .AppendLine(String.Concat(" AND Num_Mven = ", numModeloVenda))
            End If

            If (Not eAtInat = EnumStatusAtivoInativoFiltro.Ambos) Then
                ' CInt writes the enum's numeric value into the SQL text.
                .AppendLine(String.Concat(" AND AtInat_Mven = ", CInt(eAtInat)))
            End If

            ' Because the default tipoModelo is 0, the default call filters Tipo_MvObr = 0. Only
            ' the value 2 drops this condition.
            If (Not tipoModelo = 2) Then
                .AppendLine(String.Concat(" AND Tipo_MvObr = ", tipoModelo))
            End If

            If penAprov <> EnumStatusPendenteAprovadoFiltro.Ambos Then
                .AppendLine(String.Concat(" AND  PendAprov_mven = ", CInt(penAprov)))
            End If

            .AppendLine(" ORDER BY [Num_Mven] ASC ")
        End With

        rst = clsModeloVenda.LoadSqlRecordset(sql.ToString)

        ' consultaSql is ByRef, so the caller's variable keeps its old value when executar is
        ' True.
        If (Not executar) Then
            consultaSql = sql.ToString
        End If

        Return rst
    End Function

    ''' <summary>
    ''' Returns the model's description, or an empty string when no model has that number.
    ''' </summary>
    Public Function ConsultarDescricaoModeloVenda(numMvend As Integer) As String
        Dim clsModelVen As New ModeloVenda
        With clsModelVen
            .Query.AddResultColumn("Descricao_Mven")
            .Where.Num_Mven.Value = numMvend
            .Query.Load()
            ' EOF is checked before the property is read, so a missing model gives "" instead of
            ' reading from an empty result.
            If (.UAURecordset.EOF) Then
                Return ""
            Else
                Return clsModelVen.Descricao_Mven
            End If
        End With
    End Function

    ''' <summary>
    ''' Loads the model's index-plan rows. Each row carries all columns of the joined Indices row
    ''' matched by CodIdx_MvIdx = Cod_idx, plus any plan columns named in the optional comma list.
    ''' </summary>
    Public Function ConsultarModeloVendaPlanoIdx(numModeloVenda As Integer, Optional strCamposRetornados As String = Nothing) As ModVenPlanoIdx
        Dim oModeloVendaPlanoIdx As New ModVenPlanoIdx

        With oModeloVendaPlanoIdx
            If (Not strCamposRetornados Is Nothing) Then
                Dim camposSeparados As String() = strCamposRetornados.Split(New Char() {","c})
                Dim intCount As Integer

                For intCount = 0 To camposSeparados.GetUpperBound(0)
                    .Query.AddResultColumn(camposSeparados(intCount))
                Next
            End If

            .Joins.Add("Indices")
            .Joins("Indices").CodIdx_MvIdx.JoinColumn = "Cod_idx"
            .Joins("Indices").AddResultColumn("*")
            .Where.NumMven_MvIdx.Value = numModeloVenda
            .Query.Load()
        End With

        Return oModeloVendaPlanoIdx
    End Function

    ''' <summary>
    ''' Reads ValidaFeriado_Obr for the company and obra and returns it plus one. For example, a
    ''' stored 0 returns 1 and a stored 1 returns 2.
    ''' </summary>
    Public Function RetornarConfiguracaoFeriado(iCodEmp As Integer, sCodObr As String) As Byte
        Dim oObras As New Obras
        Dim resultado As Byte

        With oObras
            .Query.AddResultColumn("ValidaFeriado_Obr")
            .Where.Empresa_obr.Value = iCodEmp
            .Where.Cod_obr.Value = sCodObr
            .Query.Load()
            resultado = .ValidaFeriado_Obr + 1
        End With

        Return resultado
    End Function

    ''' <summary>
    ''' Loads one installment line by its two key parts. The left outer joins mean a line whose
    ''' frequency, type or index code has no lookup row is still returned, with a NULL description.
    ''' </summary>
    Public Function ConsultarModVenParcelaPorChave(NumMven_MvPar As Integer, Num_MvPar As Integer) As ModVenParcela
        Try
            Dim clsModVenParcela As New ModVenParcela
            clsModVenParcela.Joins.Add("TipoVenc", JoinParameter.enumJoinType.LeftOuter)
            clsModVenParcela.Joins("TipoVenc").Frequencia_MvPar.JoinColumn = "Cod_tv"
            clsModVenParcela.Query.Joins("TipoVenc").AddResultColumnFromJoinedTable("Descr_tv")

            clsModVenParcela.Joins.Add("Parcelas", JoinParameter.enumJoinType.LeftOuter)
            clsModVenParcela.Joins("Parcelas").TipoPar_MvPar.JoinColumn = "Tipo_par"
            clsModVenParcela.Query.Joins("Parcelas").AddResultColumnFromJoinedTable("Descricao_par")

            clsModVenParcela.Joins.Add("Indices", JoinParameter.enumJoinType.LeftOuter)
            clsModVenParcela.Joins("Indices").Reajuste_MvPar.JoinColumn = "Cod_idx"
            clsModVenParcela.Query.Joins("Indices").AddResultColumnFromJoinedTable("Descr_idx")

            ' Both key filters are set to Equal explicitly and are combined, so at most the lines
            ' matching both numbers come back.
            clsModVenParcela.Where.NumMven_MvPar.Operator = WhereParameter.Operand.Equal
            clsModVenParcela.Where.NumMven_MvPar.Value = NumMven_MvPar

            clsModVenParcela.Where.Num_MvPar.Operator = WhereParameter.Operand.Equal
            clsModVenParcela.Where.Num_MvPar.Value = Num_MvPar

            clsModVenParcela.Query.Load()

            Return clsModVenParcela

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one index-plan row of the model points to an inactive index. The
    ''' filter is borrowed from an Indices entity's Where parameter and added to the plan query, so
    ''' it applies to the joined AtInat_idx column.
    ''' </summary>
    Public Function ExisteIndiceInatModeloVenda(numModeloVenda As Integer) As Boolean
        Dim oModeloVendaPlanoIdx As New ModVenPlanoIdx
        Dim oIndice As New Indices

        Try

            oModeloVendaPlanoIdx.Joins.Add("Indices", JoinParameter.enumJoinType.LeftOuter)
            oModeloVendaPlanoIdx.Joins("Indices").CodIdx_MvIdx.JoinColumn = "Cod_idx"
            oModeloVendaPlanoIdx.Query.Joins("Indices").AddResultColumnFromJoinedTable("AtInat_idx")
            oModeloVendaPlanoIdx.Where.NumMven_MvIdx.Value = numModeloVenda

            oIndice.Where.AtInat_idx.Operator = WhereParameter.Operand.Equal
            oIndice.Where.AtInat_idx.Value = EnumStatusAtivoInativo.Inativo

            ' The condition is on a left-joined column, so plan rows without a matching index have
            ' NULL there and are excluded, just like rows with active indexes.
            oModeloVendaPlanoIdx.Query.AddWhereParemeter(oIndice.Where.AtInat_idx)

            oModeloVendaPlanoIdx.Query.Load()
            Return (Not oModeloVendaPlanoIdx.DefaultView.EOF())

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Método será utilizado no form de geração de parcelas
    ''' </summary>
    Public Function CalculaValorTotalParcelasFixasModeloDeVendas(intNumModeloVenda As Int16, lngEmp As Int16, strObra As String,
                                                                dtmDtVenda As DateTime,
                                                                Optional strDatasInicio As String = "", Optional strDatasJuro As String = "") As Double
        ' Adds up the fixed values of the model's contract installment lines. A new GerModeloVenda
        ' instance is used for the query; the class keeps no state, so this matches calling it on
        ' Me.
        Dim oParcelasVenda As New GerModeloVenda
        Dim oTipoVencimento As New GerTipoVencimento
        Dim oModParcelaVenda = New ModVenParcela

        Try
            Dim dtmInicio As Date
            Dim dtmJuro As Date

            Dim intNumParc As Integer
            ' Only lines of the Contrato parcelling type are read, so custas and seguro lines
            ' never add to the total.
            oModParcelaVenda = oParcelasVenda.ConsultarParcelasModeloVenda(intNumModeloVenda, Enumeradores.TipoParcelamentoModeloVenda.Contrato)
            Dim dblValorParcelasFixas As Double = 0
            Dim intQtdeParcelasModelo As Integer
            Dim strStringBuscaData As String
            Const StringBread As String = ";"

            ' MoveNext sits at the end of the loop body, outside the value check, so every row is
            ' visited whether or not it is counted.
            While oModParcelaVenda.DefaultView.EOF = False

                ' TipoValor_MvPar is used as a Boolean, so any nonzero value (the '1 - Valor'
                ' case) is counted and 0, the percentage case, is skipped.
                If oModParcelaVenda.TipoValor_MvPar Then

                    ' A truthy QtdeParcelaCalculado_MvPar means the count is computed from dates.
                    ' Otherwise the stored Qtde_MvPar is used.
                    If oModParcelaVenda.QtdeParcelaCalculado_MvPar Then

                        ' With no override string, the start date is the sale date, unless the
                        ' model's DataIniParc_MvPar is set and on or after the sale date. A model
                        ' date after the sale wins; a model date before it is ignored.
                        If strDatasInicio = "" Then
                            dtmInicio = dtmDtVenda
                            If Not IsDBNull(oModParcelaVenda.DataIniParc_MvPar) AndAlso DateTime.Compare(oModParcelaVenda.DataIniParc_MvPar, dtmDtVenda) >= 0 Then
                                dtmInicio = oModParcelaVenda.DataIniParc_MvPar
                            End If
                        Else
                            ' Expects entries shaped ";<Num_MvPar>,<date>;". For number 2 in
                            ' ";1,D1;2,D2;", the code keeps "2,D2;" after the match, then "D2;"
                            ' after the comma, then "D2". If the number is absent, InStr gives 0,
                            ' the whole string is kept, and the first entry's date is taken.
                            intNumParc = (Len(strDatasInicio) - InStr(1, strDatasInicio, StringBread & oModParcelaVenda.Num_MvPar & ",", vbBinaryCompare))
                            strStringBuscaData = Microsoft.VisualBasic.Right(strDatasInicio, intNumParc)
                            intNumParc = (Len(strStringBuscaData) - InStr(1, strStringBuscaData, ",", vbBinaryCompare))
                            strStringBuscaData = Microsoft.VisualBasic.Right(strStringBuscaData, intNumParc)
                            strStringBuscaData = Microsoft.VisualBasic.Left(strStringBuscaData, InStr(1, strStringBuscaData, StringBread, vbBinaryCompare) - 1)
                            ' CDate parses the text with the current culture's date format, so the
                            ' override string must use that format.
                            dtmInicio = CDate(strStringBuscaData)
                        End If

                        ' Same rule as the start date, using DataIniJuros_MvPar and the
                        ' strDatasJuro override string, which has the same format.
                        If strDatasJuro = "" Then
                            dtmJuro = dtmDtVenda
                            If Not IsDBNull(oModParcelaVenda.DataIniJuros_MvPar) AndAlso DateTime.Compare(oModParcelaVenda.DataIniJuros_MvPar, dtmDtVenda) >= 0 Then
                                dtmJuro = oModParcelaVenda.DataIniJuros_MvPar
                            End If
                        Else
                            intNumParc = (Len(strDatasJuro) - InStr(1, strDatasJuro, StringBread & oModParcelaVenda.Num_MvPar & ",", vbBinaryCompare))
                            strStringBuscaData = Microsoft.VisualBasic.Right(strDatasJuro, intNumParc)
                            intNumParc = (Len(strStringBuscaData) - InStr(1, strStringBuscaData, ",", vbBinaryCompare))
                            strStringBuscaData = Microsoft.VisualBasic.Right(strStringBuscaData, intNumParc)
                            strStringBuscaData = Microsoft.VisualBasic.Left(strStringBuscaData, InStr(1, strStringBuscaData, StringBread, vbBinaryCompare) - 1)
                            dtmJuro = CDate(strStringBuscaData)
                        End If

                        ' The count comes from GerTipoVencimento, based on the company, obra, both
                        ' chosen dates and the line's frequency code.
                        intQtdeParcelasModelo = oTipoVencimento.CalculaQuantidadeDeParcelasPorTipoDeVencimento(lngEmp, _
                                                                                                               strObra, _
                                                                                                               dtmInicio, _
                                                                                                               dtmJuro, _
                                                                                                               oModParcelaVenda.Frequencia_MvPar)
                    Else
                        intQtdeParcelasModelo = oModParcelaVenda.Qtde_MvPar
                    End If

                    ' Each line adds its count times PorcParc_MvPar, rounded to 2 places. For
                    ' example, 12 × 250.333 = 3003.996 adds 3004.00.
                    dblValorParcelasFixas += Math.Round(intQtdeParcelasModelo * oModParcelaVenda.PorcParc_MvPar, 2)

                End If

                oModParcelaVenda.DefaultView.MoveNext()

            End While

            ' A model with no counted lines returns 0.
            Return dblValorParcelasFixas

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per matching pair of installment line and index-plan row of the model where
    ''' any date flag is outside 1 and 2, such as 0. A model with no plan rows returns nothing
    ''' because of the INNER JOIN, and NULL flags never match NOT IN.
    ''' </summary>
    Public Function ConsultarModeloParcelaTipoData(numModeloVenda As Int16) As Recordset
        Dim clsModVenParcela As New ModVenParcela
        Dim strSql As String
        Try
            strSql = " SELECT NumMven_MvPar FROM ModVenParcela " & _
                     " INNER JOIN ModVenPlanoIdx ON ModVenPlanoIdx.NumMven_MvIdx = ModVenParcela.NumMven_MvPar " & _
                     " WHERE (BuscaDtContrParc_MvPar NOT IN (1,2) OR BuscaDtContrReaj_MvPar NOT IN(1,2) " & _
                     " OR BuscaDtContrJuros_MvPar NOT IN (1,2) OR BuscaDtContr_MvIdx NOT IN (1, 2)) " & _
                     " And NumMven_MvPar = " & numModeloVenda
            Return clsModVenParcela.LoadSqlRecordset(strSql)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sums Qtde_MvPar over the model's lines of one parcelling type. SUM over no rows gives NULL,
    ''' which the check below turns into 0.
    ''' </summary>
    Public Function RetornarQtdeParcelasContratoModeloVendas(modeloVendas As Integer, tipoParcelamento As Enumeradores.TipoParcelamentoModeloVenda) As Integer
        Dim strSql As New Text.StringBuilder
        Dim mvParcela As New ModVenParcela
        Try

            strSql.AppendLine("SELECT SUM(ModVenParcela.Qtde_MvPar) AS QtdeParcela")
            strSql.AppendLine("FROM   ModVenParcela")
            strSql.AppendLine(String.Format("WHERE  NumMven_MvPar = {0}", modeloVendas))
            strSql.AppendLine(String.Format("AND TipoParcContrato_MvPar = {0}", CInt(tipoParcelamento)))

            mvParcela.LoadFromSqlRepository(strSql.ToString)

            ' Concatenating with "" turns a NULL field into an empty string, so both the no-row
            ' case and the NULL-sum case return 0.
            If (mvParcela.DefaultView.EOF OrElse (mvParcela.DefaultView.Fields("QtdeParcela").Value & "" = "")) Then
                Return 0
            End If

            Return CInt(mvParcela.DefaultView.Fields("QtdeParcela").Value)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retornar true se o modelo de vendas tiver parcelas usando 2ªtx de juros
    ''' </summary>
    Public Function ModeloVendasUsa2txJuros(codModVenda As Int32) As Boolean
        ' Only existence matters, so Top 1 with a single column is enough. A NULL
        ' PorcSegJuros_MvPar does not satisfy <> 0 in SQL, so only nonzero rates count.
        Dim clsMvPar As New ModVenParcela
        clsMvPar.Query.Top = 1
        With clsMvPar
            .Query.AddResultColumn("NumMven_MvPar")
            .Where.PorcSegJuros_MvPar.Operator = WhereParameter.Operand.NotEqual
            .Where.PorcSegJuros_MvPar.Value = 0
            .Where.NumMven_MvPar.Value = codModVenda
            .Query.Load()
        End With

        If clsMvPar.RowCount > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Checks the contract lines: when a flag for the first installment, adjustment or interest
    ''' date is 0, the matching date must be filled in. A second-rate percentage also requires its
    ''' date. Returns False at the first line that fails a rule, and True when all lines pass or
    ''' there are none.
    ''' </summary>
    Public Function VerificarDatasModeloVenda(codModeloVenda As Integer) As Boolean
        Dim modeloParcelas As New ModVenParcela
        Dim rs As Recordset = ConsultarParcelasModeloVenda(codModeloVenda, Enumeradores.TipoParcelamentoModeloVenda.Contrato).DefaultView

        While (rs.EOF = False)

            If Integer.Parse(rs.Fields("BuscaDtContrParc_MvPar").Value) = 0 AndAlso
                IsDBNull(rs.Fields("DataIniParc_MvPar").Value) Then

                Return False
            End If

            If Integer.Parse(rs.Fields("BuscaDtContrReaj_MvPar").Value) = 0 AndAlso
                IsDBNull(rs.Fields("DataIniReaj_MvPar").Value) Then

                Return False
            End If


            If Integer.Parse(rs.Fields("BuscaDtContrJuros_MvPar").Value) = 0 AndAlso
                IsDBNull(rs.Fields("DataIniJuros_MvPar").Value) Then

                Return False
            End If


            'Verificando segunda taxa de juro
            If IsDBNull(rs.Fields("DataSegJuros_MvPar").Value) And Not IsDBNull(rs.Fields("PorcSegJuros_MvPar").Value) Then
                Return False
            End If

            rs.MoveNext()
        End While

        Return True
    End Function

    ''' <summary>
    ''' Returns True when any line of any parcelling type has a non-NULL second-rate percentage. A 0
    ''' counts here, which differs from ModeloVendasUsa2txJuros, where only nonzero rates count.
    ''' </summary>
    Public Function VerificarSegundaTaxaJuros(codModeloVenda As Integer) As Boolean
        Dim modeloParcelas As New ModVenParcela
        Dim rs As Recordset = ConsultarParcelasModeloVenda(codModeloVenda).DefaultView

        While (rs.EOF = False)

            'Verificando segunda taxa de juro
            If Not IsDBNull(rs.Fields("PorcSegJuros_MvPar").Value) Then
                Return True
            End If

            rs.MoveNext()
        End While

        Return False
    End Function


    ''' <summary>
    ''' Método responsável por consultar recordset de parcelas por chave primária
    ''' </summary>
    ''' <param name="tipoParcela"></param>
    ''' <returns>Parcelas</returns>
    ''' <remarks>US 21021</remarks>
    Public Function ConsultarParcelasPorChave(tipoParcela As String) As Parcelas
        ' Loads one parcel type by its key. The caller checks for EOF to tell whether it exists.
        Dim clsParcelas As New Parcelas

        Try

            clsParcelas.LoadByPrimaryKey(tipoParcela)

            Return clsParcelas

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Metodo responsável por retornar todos registros de Caps de um modelo de vendas
    ''' </summary>
    ''' <param name="numeroModeloVenda"></param>
    ''' <returns>ModVenCap</returns>
    ''' <remarks>10023 - PRJ39 - Inadimplência</remarks>
    Public Function ConsultarCapsDoModeloDeVendaPorModelo(numeroModeloVenda As Integer) As ModVenCap
        ' Loads every cap row of the model, across all parcelling types.
        Dim clsModVenCap As New ModVenCap
        Try

            clsModVenCap.Where.NumMven_mvc.Value = numeroModeloVenda
            clsModVenCap.Query.Load()
            Return clsModVenCap
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Metodo responsável por retornar todos Caps de um modelo de vendas por cada tipo de parcela de um Modelo de Venda
    ''' </summary>
    ''' <param name="numeroModeloVenda"></param>
    ''' <param name="tipoParcelamento"></param>
    ''' <returns>Recordset</returns>
    ''' <remarks>10023 - PRJ39 - Inadimplência</remarks>
    Public Function ConsultarCapsModeloVendaPorTipoParcelamento(numeroModeloVenda As Integer, tipoParcelamento As Int16) As Recordset
        ' Turns the model's cap rows into columns with PIVOT: each TipoCap_mvc value from 0 to 12
        ' becomes a column holding MAX(Cap_mvc). A negative model number uses WHERE 0 = 1, so the
        ' pivot source is empty.
        Dim clsModVenCap As New ModVenCap
        Dim strWhere As String
        Try
            If numeroModeloVenda < 0 Then
                strWhere = " WHERE 0 = 1 "
            Else
                strWhere = " WHERE NumMven_mvc = " & numeroModeloVenda & " AND TipoParcelamento_mvc = " & tipoParcelamento
            End If
            Dim strSql As New Text.StringBuilder
            ' The column names depend on tipoParcelamento. For type 0, cap type 1 feeds
            ' CapCorrecaoAtr_Mven and types 2 to 5 feed Juros, Correcao, Multa and JurosAtr. For
            ' other types, cap types 0 to 5 map in order, so type 1 feeds CapJuros_Mven.
            If tipoParcelamento = 0 Then
                strSql.Append("Select [0]   AS CapPrinicipal_Mven,           ")
                strSql.Append("       [2]   AS CapJuros_Mven,                ")
                strSql.Append("       [3]   As CapCorrecao_Mven,             ")
                strSql.Append("       [4]   AS CapMulta_Mven,                ")
                strSql.Append("       [5]   As CapJurosAtr_Mven,             ")
                strSql.Append("       [1]   AS CapCorrecaoAtr_Mven,          ")
                strSql.Append("       [6]   As CapAcrescimo_Mven,            ")
                strSql.Append("       [7]   AS CapDesconto_Mven,             ")
                strSql.Append("       [8]   As CapDescontoAntec_Mven,        ")
                strSql.Append("       [9]   AS CapTaxaBol_Mven,              ")
                strSql.Append("       [10]  As CapDescontoCusta_Mven,        ")
                strSql.Append("       [11]  AS CapRepasse_Mven,              ")
                strSql.Append("       [12]  As CapDescontoCondicional_mven,  ")
                ' CapProvisaoCurto_Mven and CapProvisaoLongo_Mven are not pivoted. They come
                ' through as plain columns of the joined source.
                strSql.Append("       CapProvisaoCurto_Mven,                 ")
                strSql.Append("       CapProvisaoLongo_Mven                  ")
            Else
                strSql.Append("SELECT [0] AS CapPrinicipal_Mven, [1] AS CapJuros_Mven, [2] AS CapCorrecao_Mven, [3] AS CapMulta_Mven, [4] AS CapJurosAtr_Mven, ")
                strSql.Append(" [5] AS CapCorrecaoAtr_Mven, [6] AS CapAcrescimo_Mven, [7] AS CapDesconto_Mven, [8] AS CapDescontoAntec_Mven, ")
                strSql.Append(" [9] AS CapTaxaBol_Mven, [10] AS CapDescontoCusta_Mven, ")
                strSql.Append(" [11] AS CapRepasse_Mven, [12] AS CapDescontoCondicional_mven, CapProvisaoCurto_Mven, CapProvisaoLongo_Mven ")
            End If

            ' The INNER JOIN with ModeloVenda means cap rows of a model number missing from
            ' ModeloVenda never appear.
            strSql.Append(" FROM(SELECT * FROM ModVenCap INNER JOIN ModeloVenda ON ModeloVenda.Num_Mven = ModVenCap.NumMven_mvc ").Append(strWhere).Append(" )p ")
            ' Only cap types listed in the IN clause become columns. Rows with any other
            ' TipoCap_mvc value are dropped from the result.
            strSql.Append(" PIVOT(MAX(Cap_mvc) FOR TipoCap_mvc IN ([0], [1], [2], [3], [4], [5], [6], [7], [8], [9], [10], [11], [12]))piv; ")

            Return clsModVenCap.LoadSqlRecordset(strSql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Metodo responsável por retornar todos Caps de um modelo de vendas por cada tipo de parcela de um Modelo de Venda
    ''' </summary>
    ''' <param name="numeroModeloVenda"></param>
    ''' <param name="tipoParcela"></param>
    ''' <returns>ModVenCap</returns>
    ''' <remarks>10023 - PRJ39 - Inadimplência</remarks>
    Public Function ConsultarCapsDoModeloDeVendaPorModeloTipoParc(numeroModeloVenda As Integer, tipoParcela As Byte) As ModVenCap
        ' Loads the model's cap rows for one parcelling type, as a loaded entity rather than a
        ' pivoted recordset.
        Dim clsModVenCap As New ModVenCap
        Try
            clsModVenCap.Where.NumMven_mvc.Value = numeroModeloVenda
            clsModVenCap.Where.TipoParcelamento_mvc.Value = tipoParcela
            clsModVenCap.Query.Load()
            Return clsModVenCap
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Metodo responsável por excluir os Caps de um modelo de vendas por tipo de parcelamento
    ''' </summary>
    ''' <param name="numeroModeloVenda"></param>
    ''' <param name="tipoParcelamento"></param>
    ''' <remarks>10023 - PRJ39 - Inadimplência</remarks>
    Public Sub ExcluirCapsModeloVenda(numeroModeloVenda As Integer, tipoParcelamento As Int16)
        ' Deletes every cap row of the model for that parcelling type. Both values are numeric and
        ' are concatenated unquoted.
        Dim clsModVenCap As New ModVenCap
        Try
            Dim sqlDelete As String = "DELETE FROM ModVenCap WHERE NumMven_mvc = " & numeroModeloVenda & " AND TipoParcelamento_mvc = " & tipoParcelamento
            clsModVenCap.ExecuteSql(sqlDelete)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the distinct pairs of parcel type and category used by the model's lines of one
    ''' parcelling type. The filter sits on a left-joined ModVenParcela column, so a model without
    ''' such lines returns no rows.
    ''' </summary>
    Public Function ConsultarParcModeloVenda(NumModeloVenda As Integer, TipoParcelamento As Enumeradores.TipoParcelamentoModeloVenda) As ModeloVenda
        Dim oModeloVenda As New ModeloVenda
        Try

            With oModeloVenda
                .Query.AddResultColumn("TipoPar_MvPar")
                .Query.AddResultColumn("CategParc_par")

                .Joins.Add("ModVenParcela", JoinParameter.enumJoinType.LeftOuter)
                .Joins("ModVenParcela").Num_Mven.JoinColumn = "NumMven_MvPar"

                .Joins.Add("Parcelas", JoinParameter.enumJoinType.LeftOuter)
                ' AddJoinCondition ties Parcelas to ModVenParcela.TipoPar_MvPar instead of to a
                ' ModeloVenda column, which forms the chain model → line → parcel type.
                .Joins("Parcelas").AddJoinCondition(.Joins("ModVenParcela"), ModVenParcela.Parameters.TipoPar_MvPar, WhereParameter.Operand.Equal).JoinColumn = "Tipo_par"

                .Where.Num_Mven.Value = NumModeloVenda
                .Where.Num_Mven.Operator = WhereParameter.Operand.Equal

                Dim clsModVenParcela As New ModVenParcela
                clsModVenParcela.Where.TipoParcContrato_MvPar.Value = TipoParcelamento
                clsModVenParcela.Where.TipoParcContrato_MvPar.Operator = WhereParameter.Operand.Equal

                ' The parcelling-type filter is borrowed from a separate ModVenParcela's Where
                ' parameter so it applies to the joined table.
                .Query.AddWhereParemeter(clsModVenParcela.Where.TipoParcContrato_MvPar)
                ' Grouping by both selected columns returns each type and category pair once, even
                ' when several lines share it.
                .Query.AddGroupBy("TipoPar_MvPar")
                .Query.AddGroupBy("CategParc_par")
                .Query.Load()
            End With

            Return oModeloVenda

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads only the category column for the given parcel type code.
    ''' </summary>
    Public Function ConsultarCategoriaParcelas(tipo As String) As Parcelas
        Dim clsParcelas As New Parcelas
        Try
            With clsParcelas
                .Query.AddResultColumn("CategParc_par")
                .Where.Tipo_par.Value = tipo
                .Where.Tipo_par.Operator = WhereParameter.Operand.Equal
                .Query.Load()
            End With
            Return clsParcelas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the model's company and obra link rows, which ValidarModeloRenegociacao scans for a
    ''' matching pair.
    ''' </summary>
    Public Function ConsultarObraDoModeloDeVendaPorModelo(numeroModeloVenda As Integer) As ModVenObr
        Dim clsModVenObr As New ModVenObr
        Try
            clsModVenObr.Where.NumMven_MvObr.Value = numeroModeloVenda
            clsModVenObr.Query.Load()
            Return clsModVenObr
        Catch ex As Exception
            Throw
        End Try
    End Function

    'US 16732 - PRJ31 - Ajustar Mensagem de Erros
    Public Function ValidarDadosGerarParcelas(empresa As Integer, obra As String, parametromodelovenda As DataTable, utilizaModeloVenda As Boolean, Optional dataVencimentoProposta As Date? = Nothing) As String
        ' Returns all validation messages joined by line breaks, or an empty string when
        ' everything passes. An obra code longer than 5 characters returns at once with only that
        ' message. Otherwise each parameter row is checked, and the same message can appear once
        ' per failing row.
        Dim oEmp As New Empresas
        Dim oObr As New Obras
        Dim oParcelas As New Parcelas
        Dim oIndices As New Indices
        Dim oTipVenc As New TipoVenc
        Dim strMsg As String = ""

        Try
            If Len(obra) > 5 Then
                strMsg = "O código da obra deve possuir no máximo 5 caracteres."
                Return strMsg
            End If

            oObr.Where.Cod_obr.Value = obra
            oObr.Where.Empresa_obr.Value = empresa
            oObr.Query.Load()

            If oObr.DefaultView.EOF Then
                strMsg += "Empresa e/ou obra não estão cadastradas no UAU." & vbCrLf
            End If

            Dim dsParametro As New DataSet
            ' Copy is needed because a DataTable can belong to only one DataSet; it also leaves
            ' the caller's table untouched.
            dsParametro.Tables.Add(parametromodelovenda.Copy)

            ' The manager objects are disposed as soon as their result sets have been taken.
            Using oGerParcelas As New GerParcelas
                oParcelas = oGerParcelas.ConsultaParcelasAtivas
            End Using

            Using oGerIndices As New GerIndices
                oIndices = oGerIndices.ConsultarIndicesPorStatus(EnumStatusAtivoInativoFiltro.Ativo)
            End Using

            Using oGerTipoVencimento As New GerTipoVencimento
                oTipVenc = oGerTipoVencimento.ConsultarTipoVencimentoAtivoPorStatus(enumStatusTipoVenc.Ativo)
            End Using

            Dim oModVenCap As New ModVenCap
            ' All cap rows are loaded once. Each row is then checked with a DefaultView filter
            ' instead of a new query.
            oModVenCap.LoadAll()

            For Each oRow As DataRow In dsParametro.Tables(0).Rows

                oParcelas.DefaultView.Filter = "Tipo_par = '" & oRow("Tipo_pp") & "'"
                If oParcelas.DefaultView.EOF Then
                    strMsg += "O tipo da parcela: " & oRow("Tipo_pp").ToString & " não está cadastrado no UAU ou está inativo!" & vbCrLf
                End If

                oIndices.DefaultView.Filter = "Cod_idx = '" & oRow("IdxReaj_pp") & "'"
                If oIndices.DefaultView.EOF Then
                    strMsg += "O indice para reajuste: " & oRow("IdxReaj_pp").ToString & " não está cadastrado no UAU ou está inativo!" & vbCrLf
                End If

                oTipVenc.DefaultView.Filter = "Cod_tv = '" & oRow("Como_pp") & "'"
                If oTipVenc.DefaultView.EOF Then
                    strMsg += "O tipo de vencimento: " & oRow("Como_pp").ToString & " não está cadastrado no UAU ou está inativo!" & vbCrLf
                End If

                ' Model checks run only when utilizaModeloVenda is True. A model counts as present
                ' only if it has cap rows for the row's number and parcelling type.
                If utilizaModeloVenda Then
                    ' The numeric check keeps a non-numeric NumMVen_pp out of the unquoted numeric
                    ' filter text.
                    If IsNumeric(oRow("NumMVen_pp")) Then
                        oModVenCap.DefaultView.Filter = "NumMven_mvc = " & oRow("NumMVen_pp") & " AND TipoParcelamento_mvc = " & oRow("TipoParcContrato_pp")
                        If oModVenCap.DefaultView.EOF = True Then
                            strMsg += "O modelo de venda: '" & oRow("NumMVen_pp").ToString & "' não existe ou está inativo!" & vbCrLf
                        End If
                    Else
                        strMsg += "O modelo de vendas de código '" & oRow("NumMVen_pp").ToString & "' não está cadastrado no UAU!" & vbCrLf
                    End If

                    ' The values are compared as strings. A pro-rata flag of "1" together with
                    ' amortization "2" is rejected.
                    If (oRow("CobrarJurosProRata_pp").ToString = "1") And (oRow("Amort_pp").ToString = "2") Then
                        strMsg += "Não é possível indicar o valor 1 (Sim) para o campo de cobrar juros pró-rata quando o tipo da amortização informado for igual a 2 (SAC)" & vbCrLf
                    End If
                End If

                'Valida que não existe data de vencimento menor que a data de cadastro da proposta
                Dim dtParc As DateTime
                ' Runs only when a proposal date was given and DtParc_pp parses. A due date
                ' strictly before it is rejected, so the same day passes.
                If dataVencimentoProposta IsNot Nothing AndAlso
                        Not IsDBNull(oRow("DtParc_pp")) AndAlso
                        DateTime.TryParse(oRow("DtParc_pp").ToString, dtParc) AndAlso
                        DateTime.Compare(dtParc, dataVencimentoProposta.Value) < 0 Then

                    strMsg += "A data de vencimento da parcela não pode ser menor que a data de cadastro da proposta (" &
                             dataVencimentoProposta.Value.ToString("dd/MM/yyyy") & ")!" & vbCrLf
                End If

            Next

            Return strMsg
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the parameter table with the column names ValidarDadosGerarParcelas reads for type,
    ''' index, frequency, amortization, pro-rata and due date, adding one row per list item in list
    ''' order.
    ''' </summary>
    Public Function PreencherDatatableParamProposta(paramModeloProp As List(Of PropostaParamModeloVenda)) As DataTable
        Try
            Dim dt As New DataTable("TabelaParamProposta")
            With dt
                .Columns.Add(New DataColumn("NumParam_pp", GetType(Integer)))
                .Columns.Add(New DataColumn("NumParc_pp", GetType(Double)))
                .Columns.Add(New DataColumn("ValorParc_pp", GetType(Double)))  'ValorParc_pp
                .Columns.Add(New DataColumn("ValorTotal_pp", GetType(Double)))  'ValorTotal_pp
                .Columns.Add(New DataColumn("PorcParc_pp", GetType(Double))) 'PorcParc_pp
                .Columns.Add(New DataColumn("TipoValor_pp", GetType(Integer)))  'TipoValor_pp
                .Columns.Add(New DataColumn("DtParc_pp", GetType(DateTime)))  'DtParc_pp
                .Columns.Add(New DataColumn("DtReaj_pp", GetType(DateTime)))  'DtReaj_pp
                .Columns.Add(New DataColumn("DtJuros_pp", GetType(DateTime)))  'DtJuros_pp
                .Columns.Add(New DataColumn("DataSegJuros_pp", GetType(DateTime)))
                .Columns("DataSegJuros_pp").AllowDBNull = True
                .Columns.Add(New DataColumn("Juros_pp", GetType(Double)))
                .Columns.Add(New DataColumn("PorcSegJuros_pp", GetType(Double)))
                .Columns("PorcSegJuros_pp").AllowDBNull = True
                .Columns.Add(New DataColumn("Tipo_pp", GetType(String)))  'Tipo_pp
                .Columns.Add(New DataColumn("Como_pp", GetType(String)))
                .Columns.Add(New DataColumn("BeginEnd_pp", GetType(Integer)))
                .Columns.Add(New DataColumn("Amort_pp", GetType(Integer)))
                .Columns.Add(New DataColumn("IdxReaj_pp", GetType(String)))
                .Columns.Add(New DataColumn("DtJurosComJuros_pp", GetType(Integer)))
                .Columns.Add(New DataColumn("GrupoIdx_pp", GetType(Integer)))
                .Columns.Add(New DataColumn("CarenciaAtraso_pp", GetType(Integer)))
                .Columns.Add(New DataColumn("CarenciaAtrasoCorrecao_pp", GetType(Integer)))
                .Columns.Add(New DataColumn("CobrarJurosProRata_pp", GetType(Integer)))
                .Columns.Add(New DataColumn("CobrarJurosProRataPrimeiroMes_pp", GetType(Byte))) 'CobrarJurosProRataPrimeiroMes_pp
                .Columns.Add(New DataColumn("Competencia_pp", GetType(Byte))) 'Competencia_pp
            End With
            Dim dtrParamProposta As DataRow
            For Each lPropParamModeloVenda As PropostaParamModeloVenda In paramModeloProp
                dtrParamProposta = dt.NewRow
                dtrParamProposta.Item("NumParam_pp") = lPropParamModeloVenda.numParametro
                dtrParamProposta.Item("NumParc_pp") = lPropParamModeloVenda.numParcela
                dtrParamProposta.Item("ValorParc_pp") = lPropParamModeloVenda.valorParcela
                dtrParamProposta.Item("ValorTotal_pp") = lPropParamModeloVenda.valorTotalParcela
                dtrParamProposta.Item("PorcParc_pp") = lPropParamModeloVenda.percentualParcela
                dtrParamProposta.Item("TipoValor_pp") = lPropParamModeloVenda.tipoValor
                dtrParamProposta.Item("DtParc_pp") = lPropParamModeloVenda.dataParcela
                dtrParamProposta.Item("DtReaj_pp") = lPropParamModeloVenda.dataReajuste
                dtrParamProposta.Item("DtJuros_pp") = lPropParamModeloVenda.dataJuros
                dtrParamProposta.Item("Juros_pp") = lPropParamModeloVenda.juros
                ' The second interest date is set only when it is neither Nothing nor DBNull.
                ' Otherwise the cell stays DBNull, which the column allows.
                If Not IsNothing(lPropParamModeloVenda.dataSegundoJuros) AndAlso Not IsDBNull(lPropParamModeloVenda.dataSegundoJuros) Then
                    dtrParamProposta.Item("DataSegJuros_pp") = lPropParamModeloVenda.dataSegundoJuros
                End If
                dtrParamProposta.Item("PorcSegJuros_pp") = lPropParamModeloVenda.percentualSegundoJuros
                dtrParamProposta.Item("Tipo_pp") = lPropParamModeloVenda.tipoParcela
                dtrParamProposta.Item("Como_pp") = lPropParamModeloVenda.frequencia
                dtrParamProposta.Item("BeginEnd_pp") = lPropParamModeloVenda.beginEnd
                dtrParamProposta.Item("Amort_pp") = lPropParamModeloVenda.amortizacao
                dtrParamProposta.Item("IdxReaj_pp") = lPropParamModeloVenda.reajuste
                dtrParamProposta.Item("DtJurosComJuros_pp") = lPropParamModeloVenda.JurosComJuros
                dtrParamProposta.Item("GrupoIdx_pp") = lPropParamModeloVenda.planoIndexParcela
                dtrParamProposta.Item("CarenciaAtraso_pp") = lPropParamModeloVenda.carenciaAtraso
                dtrParamProposta.Item("CarenciaAtrasoCorrecao_pp") = lPropParamModeloVenda.carenciaAtrasoCorrecao
                dtrParamProposta.Item("CobrarJurosProRata_pp") = lPropParamModeloVenda.cobrarJurosProRata
                dtrParamProposta.Item("CobrarJurosProRataPrimeiroMes_pp") = lPropParamModeloVenda.cobrarJurosProRataPrimeiroMes
                dtrParamProposta.Item("Competencia_pp") = lPropParamModeloVenda.competencia
                dt.Rows.Add(dtrParamProposta)
            Next
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums Valor_pg over all rows. Double.Parse reads each value as text under the current
    ''' culture, and an empty table returns 0.
    ''' </summary>
    Public Function CalculaTotalPropostaDepoisGerarParcelas(TabelaGerarParcelas As DataTable) As Double
        Dim total As Double = 0.0
        For Each oRow As DataRow In TabelaGerarParcelas.Rows
            total += Double.Parse(oRow("Valor_pg"))
        Next
        Return total
    End Function

    ''' <summary>
    ''' Esta método tem a finalidade de verificar se um modelo pode ser usado na renegociação de uma parcela ou não. US 17245
    ''' </summary>
    ''' <param name="contrato">Valor em reais do contrato</param>
    ''' <param name="custas">Valor em reais de custa a ser cobrado</param>
    ''' <param name="segurodfi">Valor em reais de seguro DFi a ser cobrado</param>
    ''' <remarks></remarks>
    Public Function ValidarModeloRenegociacao(contrato As Double, custas As Double, segurodfi As Double, seguromip As Double, codModeloVenda As Integer, empresa As Integer, obra As String, numVenda As Integer) As ResultadoExecucao
        ' Runs the checks in order and returns at the first failure with Sucesso False and a
        ' message. Sucesso becomes True only when the model exists, is linked to this company and
        ' obra, is approved and has valid line dates, and at least one nonzero amount has a
        ' matching line type.
        Dim temContrato, temCustas, temSeguro As Boolean
        temContrato = False
        temCustas = False
        temSeguro = False

        Dim empSeg As Boolean = False

        Dim resultado As New ResultadoExecucao
        Dim clsModVenObr As New ModVenObr
        Dim gerModVenda As New GerModeloVenda
        Dim modelo As New ModeloVenda
        Dim parcelasModelo As New ModVenParcela
        Dim venda As New Vendas

        resultado.Sucesso = False

        ' The three queries run before the Try block, so their exceptions reach the caller
        ' directly.
        clsModVenObr = ConsultarObraDoModeloDeVendaPorModelo(codModeloVenda)

        modelo = gerModVenda.ConsultarModeloVendaPorChave(codModeloVenda)

        parcelasModelo = gerModVenda.ConsultarParcelasModeloVenda(codModeloVenda)

        Try

            If modelo.DefaultView.EOF Then
                resultado.Mensagem = "Esse modelo não existe."
                Return resultado
            End If

            If clsModVenObr.DefaultView.EOF Then
                resultado.Mensagem = "Esse modelo não esta cadastrado para nenhuma empresa ou obra."
                Return resultado
            End If

            ' Scans every link row. The loop does not stop at the first match; empSeg only records
            ' whether any row matched.
            While Not clsModVenObr.DefaultView.EOF

                If (clsModVenObr.DefaultView.Fields("Empresa_MvObr").Value = empresa And clsModVenObr.DefaultView.Fields("Obra_MvObr").Value = obra) Then
                    empSeg = True
                End If

                clsModVenObr.DefaultView.MoveNext()
            End While

            If empSeg = False Then
                resultado.Mensagem = "O modelo não esta cadastrado para esta Obra."
                Return resultado
            End If

            ' Only a PendAprov_mven value of -1 counts as approved. Any other value, including 0,
            ' fails this check.
            If modelo.GetColumn("PendAprov_mven") <> -1 Then
                resultado.Mensagem = "O modelo não está aprovado."
                Return resultado
            End If

            ' TipoParcContrato_MvPar values 0, 1 and 2 mark contract, custas and seguro lines
            ' here. Each loop pass also checks the current line's date flags.
            While Not parcelasModelo.DefaultView.EOF

                If (parcelasModelo.DefaultView.Fields("TipoParcContrato_MvPar").Value = 0) Then
                    temContrato = True
                End If

                If (parcelasModelo.DefaultView.Fields("TipoParcContrato_MvPar").Value = 1) Then
                    temCustas = True
                End If

                If (parcelasModelo.DefaultView.Fields("TipoParcContrato_MvPar").Value = 2) Then
                    temSeguro = True
                End If

                If Not IsDBNull(parcelasModelo.BuscaDtContrReaj_MvPar) Then
                    ' DateTime.MinValue stands for an empty date here. A flag of 0 with that date
                    ' stops the validation with the matching message.
                    If parcelasModelo.BuscaDtContrReaj_MvPar = 0 AndAlso parcelasModelo.DataIniReaj_MvPar = DateTime.MinValue Then
                        resultado.Mensagem = "A Dt. 1º reajuste está definida como 0-Data informada, nesse caso para utilizar esse modelo, a data de 1º reajuste deve estar preenchida no modelo de vendas."
                        Return resultado
                    End If
                End If

                If Not IsDBNull(parcelasModelo.BuscaDtContrParc_MvPar) Then
                    If parcelasModelo.BuscaDtContrParc_MvPar = 0 AndAlso parcelasModelo.DataIniParc_MvPar = DateTime.MinValue Then
                        resultado.Mensagem = "A Dt. 1º parcela está definida como 0-Data informada, nesse caso para utilizar esse modelo, a data de 1º parcela deve estar preenchida no modelo de vendas."
                        Return resultado
                    End If
                End If

                If Not IsDBNull(parcelasModelo.BuscaDtContrJuros_MvPar) Then
                    If parcelasModelo.BuscaDtContrJuros_MvPar = 0 AndAlso parcelasModelo.DataIniJuros_MvPar = DateTime.MinValue Then
                        resultado.Mensagem = "A Dt. 1º tx de juros está definida como 0-Data informada, nesse caso para utilizar esse modelo, a data de 1º tx de juros deve estar preenchida no modelo de vendas."
                        Return resultado
                    End If
                End If

                parcelasModelo.DefaultView.MoveNext()
            End While

            ' These checks require a matching line type for each nonzero amount. The DFI and MIP
            ' insurance amounts both need a seguro line.
            If contrato <> 0 And temContrato = False Then
                resultado.Mensagem = "Foi informado um valor de custas porém o modelo não possui custas configurado."
                Return resultado
            End If

            If custas <> 0 And temCustas = False Then
                resultado.Mensagem = "Foi informado um valor de custas porém o modelo não possui custas configurado."
                Return resultado
            End If

            If segurodfi <> 0 And temSeguro = False Then
                resultado.Mensagem = "Foi informado um valor de seguro porém o modelo não possui nenhum seguro configurado."
                Return resultado
            End If

            If seguromip <> 0 And temSeguro = False Then
                resultado.Mensagem = "Foi informado um valor de seguro porém o modelo não possui nenhum seguro configurado."
                Return resultado
            End If

            ' Reached only when no earlier check failed. Any nonzero amount whose line type exists
            ' gives success.
            If (contrato <> 0 And temContrato = True) Or (custas <> 0 And temCustas = True) Or (segurodfi <> 0 And temSeguro = True) Or (seguromip <> 0 And temSeguro = True) Then
                resultado.Sucesso = True
                Return resultado
            End If

            ' Reached when every amount is zero.
            resultado.Mensagem = "É preciso que preencha um dos campos de valores"
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns False as soon as a line whose TipoPar_MvPar is neither "0" nor "1" fails
    ''' ValidarTipoParcelaShopping in mode 1. Any exception also gives False, and a model with no
    ''' lines gives True.
    ''' </summary>
    Public Function PodeUsarModeloDeVendaParaAluguelShopping(intNumModeloVenda As Integer) As Boolean
        Dim strMsgErro As String = ""
        Dim oGerModeloVenda As New GerModeloVenda
        Dim oModVenParcela As New ModVenParcela
        Try

            oModVenParcela = oGerModeloVenda.ConsultarParcelasModeloVenda(intNumModeloVenda)

            While oModVenParcela.DefaultView.EOF = False

                'US 18450
                If oModVenParcela.DefaultView.Fields("TipoPar_MvPar").Value <> "0" AndAlso
                        oModVenParcela.DefaultView.Fields("TipoPar_MvPar").Value <> "1" Then

                    ' The error message filled in by the check is discarded here. Only the Boolean
                    ' result is used.
                    If ValidarTipoParcelaShopping(oModVenParcela.DefaultView.Fields("TipoPar_MvPar").Value, 1, strMsgErro) = False Then
                        Return False
                    End If

                    ' Both branches call MoveNext, so the loop always moves forward and ends at
                    ' EOF.
                    oModVenParcela.DefaultView.MoveNext()
                Else
                    oModVenParcela.DefaultView.MoveNext()
                End If

            End While

            'ok
            Return True

        Catch ex As Exception
            'nok
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Checks whether a parcel type's category is allowed for a contract mode. Mode 0 allows
    ''' categories 3, 4, 5 and 7; any other mode allows 0 to 7. On rejection strMsgErro is filled
    ''' in. Any exception returns False and leaves the message unchanged.
    ''' </summary>
    Public Function ValidarTipoParcelaShopping(strTipoParcela As String, intContratoCto As Integer, ByRef strMsgErro As String) As Boolean
        Dim strCategParcela As String = ""
        Dim strStrContratoCto As String = ""
        Dim oGerParcelas As New GerParcelas
        Dim oParcelasInfo As New ParcelasInfo

        Try

            'validando tipo parcela
            Select Case intContratoCto
                Case 0
                    strStrContratoCto = "0 - Normal"
                Case 1
                    strStrContratoCto = "1 - Exceção"
                Case 2
                    strStrContratoCto = "2 - CTO"
            End Select

            oParcelasInfo = (CType(oGerParcelas.ConsultaParcelaPorID(strTipoParcela), Parcelas)).GetInfoData

            ' A NULL category leaves strCategParcela empty. That gives ";;", which is in neither
            ' list, so the type is rejected.
            If oParcelasInfo.IsColumnNull(oParcelasInfo.ColumnNames.CategParc_par) = False Then
                strCategParcela = oParcelasInfo.CategParc_par
            End If

            'Se for Contrato normal 
            If intContratoCto = 0 Then
                'Validando tipo de parcelas para contrato
                If InStr(";3;4;5;7;", ";" & strCategParcela & ";") = 0 Then
                    strMsgErro = "Este tipo de parcela não é permitido para contratos do tipo [" & strStrContratoCto & "]!" & vbCrLf &
                                "Utilize parcelas categoriazadas como:" & vbCrLf &
                                "   3 - Aluguel Minímo  " & vbCrLf &
                                "   4 - Luva(CDU)       " & vbCrLf &
                                "   5 - Mídia           " & vbCrLf &
                                "   7 - Aluguel dobrado "
                    Return False
                End If
            Else 'contrato exeção ou cto
                'Validando Catogoria parcelas
                If InStr(";0;1;2;3;4;5;6;7;", ";" & strCategParcela & ";") = 0 Then
                    strMsgErro = "Este tipo de parcela não é permitido para contratos de 5 - Aluguel shopping!" & vbCrLf &
                                "Utilize parcelas categoriazadas como: " & vbCrLf &
                                "   0 - Despesas comuns      " & vbCrLf &
                                "   1 - Fundo promoção       " & vbCrLf &
                                "   2 - Aluguel complementar " & vbCrLf &
                                "   3 - Aluguel Minímo       " & vbCrLf &
                                "   4 - Luva(CDU)            " & vbCrLf &
                                "   5 - Mídia                " & vbCrLf &
                                "   6 - Fundo de reserva     " & vbCrLf &
                                "   7 - Aluguel dobrado      "
                    Return False
                End If
            End If

            Return True
        Catch
            Return False
        End Try
    End Function

#End Region


End Class
