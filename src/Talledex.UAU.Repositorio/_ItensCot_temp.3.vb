' Exposes one table row set, named by QuerySource, whose columns all end in _temp, as an entity on
' top of SqlClientEntity. String wrappers turn an empty string into a database null and back, for
' the tax and freight columns. The insert, update and delete commands are built from positional
' ADODB parameters, so the parameter order decides which value lands in which column. Where,
' Aggregate and Joins are created on first use and kept for the life of the entity. AddNew, Insert
' and Alter first check an ItensCot_tempInfo, then copy it or pass it to the base class, and
' Delete builds one from the five primary-key values.
Partial Public MustInherit Class _ItensCot_temp
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Propriedades Sobrecarregadas"


#Region "Propriedade s_ValorIPI_temp"

    ''' <summary>
    ''' String view of the double column ValorIPI_temp. The getter returns an empty string for a
    ''' null column and otherwise formats the stored value with GetDoubleAsString. The setter turns
    ''' the text back into a number with SetDoubleAsString and assigns it through the typed
    ''' ValorIPI_temp property. The other s_ properties below follow the same pattern for their own
    ''' columns.
    ''' </summary>
    Public Overridable Property s_ValorIPI_temp() As String
        Get
            ' The null check must come before GetField, so a null column is never read as a typed
            ' value.
            If IsColumnNull("ValorIPI_temp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValorIPI_temp, "ValorIPI_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to an empty string, so both Nothing and
            ' "" clear the column. Text made only of spaces is not treated as empty and goes on to
            ' SetDoubleAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("ValorIPI_temp")
            Else
                Me.ValorIPI_temp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Propriedade s_PorcICMS_temp"

    ''' <summary>
    ''' Same empty-to-null mapping as s_ValorIPI_temp, applied to the double column PorcICMS_temp.
    ''' </summary>
    Public Overridable Property s_PorcICMS_temp() As String
        Get
            If IsColumnNull("PorcICMS_temp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcICMS_temp, "PorcICMS_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcICMS_temp")
            Else
                Me.PorcICMS_temp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Propriedade s_ValorICMS_temp"

    ''' <summary>
    ''' Same empty-to-null mapping, applied to the double column ValorICMS_temp.
    ''' </summary>
    Public Overridable Property s_ValorICMS_temp() As String
        Get
            If IsColumnNull("ValorICMS_temp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValorICMS_temp, "ValorICMS_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorICMS_temp")
            Else
                Me.ValorICMS_temp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Propriedade s_PorcDifICMS_temp"

    ''' <summary>
    ''' Same empty-to-null mapping, applied to the double column PorcDifICMS_temp.
    ''' </summary>
    Public Overridable Property s_PorcDifICMS_temp() As String
        Get
            If IsColumnNull("PorcDifICMS_temp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcDifICMS_temp, "PorcDifICMS_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcDifICMS_temp")
            Else
                Me.PorcDifICMS_temp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Propriedade s_ValorDifICMS_temp"

    ''' <summary>
    ''' Same empty-to-null mapping, applied to the double column ValorDifICMS_temp.
    ''' </summary>
    Public Overridable Property s_ValorDifICMS_temp() As String
        Get
            If IsColumnNull("ValorDifICMS_temp") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValorDifICMS_temp, "ValorDifICMS_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorDifICMS_temp")
            Else
                Me.ValorDifICMS_temp = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Propriedade s_TipoFrete_temp"

    ''' <summary>
    ''' Byte column, so this wrapper uses GetByteAsString and SetByteAsString instead of the double
    ''' converters. Null and empty-string handling is the same as in the wrappers above.
    ''' </summary>
    Public Overridable Property s_TipoFrete_temp() As String
        Get
            If IsColumnNull("TipoFrete_temp") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.TipoFrete_temp, "TipoFrete_temp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoFrete_temp")
            Else
                Me.TipoFrete_temp = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

#End Region


#End Region

#Region "WhereClause"

    ''' <summary>
    ''' Created on first access and cached in _whereClause, so conditions added through Where on one
    ''' call are still there on later calls on the same entity.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause

        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get

    End Property

#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Created on first access and cached in _aggregateClause, so aggregate settings are kept
    ''' between calls, just like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause

        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get

    End Property

#End Region

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strSQL As New System.Text.StringBuilder
        Dim strValues As New System.Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Must run before the loop, because the column names and the placeholders are both read
        ' from cmd.Parameters.
        CreateParameters(cmd)

        For Each param As UAUADODB.Parameter In cmd.Parameters
            strSQL.Append("[")
            ' The column name is the parameter name with every "@" removed. This only works while
            ' each parameter is named after its column.
            strSQL.Append(param.Name.Replace("@", ""))
            strSQL.Append("],")

            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each builder. This depends on
        ' CreateParameters appending at least one parameter; it always appends 48, so neither
        ' builder is empty.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " _
                              , QuerySource, strSQL.ToString(0, strSQL.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same full parameter set as the insert. The SQL text comes from GetSQLUpdate, which
    ''' receives the parameter collection after CreateParameters has filled it.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the five primary-key parameters are appended, in the same order as GetPrimaryKeyFields.
    ''' The WHERE text comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQL As New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Keep this order in step with GetPrimaryKeyFields if the key ever changes.
        cmd.Parameters.Append(Parameters.Empresa_temp)
        cmd.Parameters.Append(Parameters.Insumo_temp)
        cmd.Parameters.Append(Parameters.ItemPed_Temp)
        cmd.Parameters.Append(Parameters.NumPedido_temp)
        cmd.Parameters.Append(Parameters.Obra_temp)

        ' Runs after the key parameters are appended, because it builds its text from
        ' cmd.Parameters. The DELETE statement is then added after that text.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter for every column, in a fixed order. For inserts this order also sets
    ''' the column list and the placeholder positions. The key columns are mixed in with the other
    ''' columns, not placed first.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_temp)
        cmd.Parameters.Append(Parameters.Obra_temp)
        cmd.Parameters.Append(Parameters.Cotacao_temp)
        cmd.Parameters.Append(Parameters.Insumo_temp)
        cmd.Parameters.Append(Parameters.Categ_temp)
        cmd.Parameters.Append(Parameters.Cotada_temp)
        cmd.Parameters.Append(Parameters.Capins_temp)
        cmd.Parameters.Append(Parameters.Qtde_temp)
        cmd.Parameters.Append(Parameters.QtdeCot_temp)
        cmd.Parameters.Append(Parameters.Estagio_temp)
        cmd.Parameters.Append(Parameters.Confirmado_temp)
        cmd.Parameters.Append(Parameters.QuemConf_temp)
        cmd.Parameters.Append(Parameters.Preco_temp)
        cmd.Parameters.Append(Parameters.DataConf_temp)
        cmd.Parameters.Append(Parameters.OBS_temp)
        cmd.Parameters.Append(Parameters.Data_temp)
        cmd.Parameters.Append(Parameters.DtEntrega_temp)
        cmd.Parameters.Append(Parameters.Estoque_temp)
        cmd.Parameters.Append(Parameters.Unid_temp)
        cmd.Parameters.Append(Parameters.ObraFisc_temp)
        cmd.Parameters.Append(Parameters.NumPedido_temp)
        cmd.Parameters.Append(Parameters.PrecoOrc_temp)
        cmd.Parameters.Append(Parameters.QuemAlt_temp)
        cmd.Parameters.Append(Parameters.DataAlt_temp)
        cmd.Parameters.Append(Parameters.ItemPed_Temp)
        cmd.Parameters.Append(Parameters.DtEntregaOrig_temp)
        cmd.Parameters.Append(Parameters.EstoqueOrig_temp)
        cmd.Parameters.Append(Parameters.NumContServico_temp)
        cmd.Parameters.Append(Parameters.UsrDel_temp)
        cmd.Parameters.Append(Parameters.DataDel_temp)
        cmd.Parameters.Append(Parameters.Excluido_temp)
        cmd.Parameters.Append(Parameters.CodDeprec_Temp)
        cmd.Parameters.Append(Parameters.Anexos_temp)
        cmd.Parameters.Append(Parameters.Anexo_temp)
        cmd.Parameters.Append(Parameters.NumAditivo_Temp)
        cmd.Parameters.Append(Parameters.Marca_Temp)
        cmd.Parameters.Append(Parameters.Especificacao_temp)
        cmd.Parameters.Append(Parameters.PercExtrapolado_temp)
        cmd.Parameters.Append(Parameters.ValorExtrapolado_temp)
        cmd.Parameters.Append(Parameters.JustificativaExt_temp)
        cmd.Parameters.Append(Parameters.CategMovFin_temp)
        cmd.Parameters.Append(Parameters.PorcIPI_temp)
        cmd.Parameters.Append(Parameters.ValorIPI_temp)
        cmd.Parameters.Append(Parameters.PorcICMS_temp)
        cmd.Parameters.Append(Parameters.ValorICMS_temp)
        cmd.Parameters.Append(Parameters.PorcDifICMS_temp)
        cmd.Parameters.Append(Parameters.ValorDifICMS_temp)
        cmd.Parameters.Append(Parameters.TipoFrete_temp)

    End Sub

    ''' <summary>
    ''' The five columns that together identify a row. The Delete overload below fills exactly these
    ''' five, and AddNew searches by primary key before deciding whether to add a row.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Empresa_temp", "Insumo_temp", "ItemPed_Temp", "NumPedido_temp", "Obra_temp"}

    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For
    ''' example, with RowCount 3 and Index 2, it rewinds and calls MoveNext twice, landing on
    ''' the third row. Any Index at or past RowCount steps over every row and leaves the cursor
    ''' on the last one, so the last row is current. An Index of zero or below just rewinds to
    ''' the first row.
    ''' </summary>
    Public Sub Item(ByVal [Index] As Integer)
        Dim i As Integer
        ' This check must run before the normal loop. With Index 5 and three rows, the cursor
        ' stops after two MoveNext calls instead of five.
        If Index >= MyBase.RowCount() Then
            Me.Rewind()
            ' With zero rows, any Index of zero or more reaches this branch. The loop bound is
            ' then -2, so the loop body never runs and only Rewind takes effect.
            For i = 0 To MyBase.RowCount() - 2

                MoveNext()

            Next
            Return
        End If
        If Index <= 0 Then Rewind() : Return
        Me.Rewind()

        For i = 0 To [Index] - 1

            MoveNext()

        Next

    End Sub

#Region "Join"


    ''' <summary>
    ''' Created on first access and registered once with Query.SetJoins. Joins added to the returned
    ''' proxy later are therefore seen by the query without being registered again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The only check run before AddNew, Insert and Alter. The bare Throw rethrows the original
    ''' exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensCot_tempInfo As ItensCot_tempInfo)
        Try
            ValidaDadosNotNull(objItensCot_tempInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_temp As Int16, _
                                     ByVal Insumo_temp As String, _
                                     ByVal ItemPed_Temp As Int16, _
                                     ByVal NumPedido_temp As Int32, _
                                     ByVal Obra_temp As String)
    End Sub

    ''' <summary>
    ''' Collects the names of required string fields that are Nothing into one comma-terminated
    ''' list. For example, if both are missing the exception gets "Obra_temp,Insumo_temp,". An empty
    ''' string passes, because only Nothing is tested. Numeric key fields are value types and are
    ''' not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensCot_tempInfo As ItensCot_tempInfo)
        Dim Campos As String = ""
        Try

            If objItensCot_tempInfo.Obra_temp Is Nothing Then
                Campos = Campos & "Obra_temp,"
            End If
            If objItensCot_tempInfo.Insumo_temp Is Nothing Then
                Campos = Campos & "Insumo_temp,"
            End If
            ' Throws once, after all fields have been checked, so the caller sees every missing
            ' field in a single exception.
            If Campos <> "" Then
                Throw New ExceptionValoresInvalidos("", Campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then decides which row to fill. If the row set already has rows, it searches by
    ''' primary key and adds a new row only when the recordset ends at EOF, meaning no match was
    ''' found. Otherwise the fields below are written onto the row that is current after the search.
    ''' With an empty row set it adds a new row straight away.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensCot_tempInfo As ItensCot_tempInfo)
        Try
            ValidaDados(objItensCot_tempInfo)
            ' With no rows there is nothing to search, so the search is skipped and a row is
            ' always added.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objItensCot_tempInfo)
                If (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Columns such as Empresa_temp, Obra_temp and Cotacao_temp are copied directly.
            ' Nullable columns first check the source's null flag, so a null is carried over with
            ' SetColumnNull instead of being read as a typed value. Column names come from the
            ' source object's ColumnNames.
            With objItensCot_tempInfo
                Empresa_temp = .Empresa_temp
                Obra_temp = .Obra_temp
                Cotacao_temp = .Cotacao_temp
                Insumo_temp = .Insumo_temp
                If .IsColumnNull(.ColumnNames().Categ_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().Categ_temp)
                Else
                    Categ_temp = .Categ_temp
                End If
                If .IsColumnNull(.ColumnNames().Cotada_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().Cotada_temp)
                Else
                    Cotada_temp = .Cotada_temp
                End If
                If .IsColumnNull(.ColumnNames().Capins_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().Capins_temp)
                Else
                    Capins_temp = .Capins_temp
                End If
                If .IsColumnNull(.ColumnNames().Qtde_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().Qtde_temp)
                Else
                    Qtde_temp = .Qtde_temp
                End If
                ' These three are copied without a null check. If one of them becomes nullable, it
                ' needs the same IsColumnNull branch as its neighbours.
                QtdeCot_temp = .QtdeCot_temp
                Estagio_temp = .Estagio_temp
                Confirmado_temp = .Confirmado_temp
                If .IsColumnNull(.ColumnNames().QuemConf_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().QuemConf_temp)
                Else
                    QuemConf_temp = .QuemConf_temp
                End If
                If .IsColumnNull(.ColumnNames().Preco_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().Preco_temp)
                Else
                    Preco_temp = .Preco_temp
                End If
                If .IsColumnNull(.ColumnNames().DataConf_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().DataConf_temp)
                Else
                    DataConf_temp = .DataConf_temp
                End If
                If .IsColumnNull(.ColumnNames().OBS_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().OBS_temp)
                Else
                    OBS_temp = .OBS_temp
                End If
                If .IsColumnNull(.ColumnNames().Data_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().Data_temp)
                Else
                    Data_temp = .Data_temp
                End If
                If .IsColumnNull(.ColumnNames().DtEntrega_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().DtEntrega_temp)
                Else
                    DtEntrega_temp = .DtEntrega_temp
                End If
                Estoque_temp = .Estoque_temp
                If .IsColumnNull(.ColumnNames().Unid_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().Unid_temp)
                Else
                    Unid_temp = .Unid_temp
                End If
                If .IsColumnNull(.ColumnNames().ObraFisc_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().ObraFisc_temp)
                Else
                    ObraFisc_temp = .ObraFisc_temp
                End If
                ' The key fields NumPedido_temp and ItemPed_Temp are copied without null checks.
                ' This matches their use as primary-key columns in GetPrimaryKeyFields.
                NumPedido_temp = .NumPedido_temp
                If .IsColumnNull(.ColumnNames().PrecoOrc_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().PrecoOrc_temp)
                Else
                    PrecoOrc_temp = .PrecoOrc_temp
                End If
                If .IsColumnNull(.ColumnNames().QuemAlt_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().QuemAlt_temp)
                Else
                    QuemAlt_temp = .QuemAlt_temp
                End If
                If .IsColumnNull(.ColumnNames().DataAlt_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().DataAlt_temp)
                Else
                    DataAlt_temp = .DataAlt_temp
                End If
                ItemPed_Temp = .ItemPed_Temp
                If .IsColumnNull(.ColumnNames().DtEntregaOrig_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().DtEntregaOrig_temp)
                Else
                    DtEntregaOrig_temp = .DtEntregaOrig_temp
                End If
                ' EstoqueOrig_temp is copied unconditionally, while DtEntregaOrig_temp just above
                ' keeps its null state.
                EstoqueOrig_temp = .EstoqueOrig_temp
                If .IsColumnNull(.ColumnNames().NumContServico_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().NumContServico_temp)
                Else
                    NumContServico_temp = .NumContServico_temp
                End If
                If .IsColumnNull(.ColumnNames().UsrDel_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().UsrDel_temp)
                Else
                    UsrDel_temp = .UsrDel_temp
                End If
                If .IsColumnNull(.ColumnNames().DataDel_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().DataDel_temp)
                Else
                    DataDel_temp = .DataDel_temp
                End If
                ' Excluido_temp is copied directly, like Estoque_temp. The user and date fields
                ' around it keep their null state.
                Excluido_temp = .Excluido_temp
                If .IsColumnNull(.ColumnNames().CodDeprec_Temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().CodDeprec_Temp)
                Else
                    CodDeprec_Temp = .CodDeprec_Temp
                End If
                If .IsColumnNull(.ColumnNames().Anexos_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().Anexos_temp)
                Else
                    Anexos_temp = .Anexos_temp
                End If
                If .IsColumnNull(.ColumnNames().Anexo_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().Anexo_temp)
                Else
                    Anexo_temp = .Anexo_temp
                End If
                If .IsColumnNull(.ColumnNames().NumAditivo_Temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().NumAditivo_Temp)
                Else
                    NumAditivo_Temp = .NumAditivo_Temp
                End If
                If .IsColumnNull(.ColumnNames().Marca_Temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().Marca_Temp)
                Else
                    Marca_Temp = .Marca_Temp
                End If
                If .IsColumnNull(.ColumnNames().Especificacao_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().Especificacao_temp)
                Else
                    Especificacao_temp = .Especificacao_temp
                End If
                If .IsColumnNull(.ColumnNames().PercExtrapolado_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().PercExtrapolado_temp)
                Else
                    PercExtrapolado_temp = .PercExtrapolado_temp
                End If
                If .IsColumnNull(.ColumnNames().ValorExtrapolado_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().ValorExtrapolado_temp)
                Else
                    ValorExtrapolado_temp = .ValorExtrapolado_temp
                End If
                If .IsColumnNull(.ColumnNames().JustificativaExt_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().JustificativaExt_temp)
                Else
                    JustificativaExt_temp = .JustificativaExt_temp
                End If
                If .IsColumnNull(.ColumnNames().CategMovFin_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().CategMovFin_temp)
                Else
                    CategMovFin_temp = .CategMovFin_temp
                End If
                ' The tax columns keep their null state here. The string wrappers at the top of
                ' the class also map those nulls to empty strings.
                If .IsColumnNull(.ColumnNames().PorcIPI_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().PorcIPI_temp)
                Else
                    PorcIPI_temp = .PorcIPI_temp
                End If
                If .IsColumnNull(.ColumnNames().ValorIPI_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().ValorIPI_temp)
                Else
                    ValorIPI_temp = .ValorIPI_temp
                End If
                If .IsColumnNull(.ColumnNames().PorcICMS_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().PorcICMS_temp)
                Else
                    PorcICMS_temp = .PorcICMS_temp
                End If
                If .IsColumnNull(.ColumnNames().ValorICMS_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().ValorICMS_temp)
                Else
                    ValorICMS_temp = .ValorICMS_temp
                End If
                If .IsColumnNull(.ColumnNames().PorcDifICMS_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().PorcDifICMS_temp)
                Else
                    PorcDifICMS_temp = .PorcDifICMS_temp
                End If
                If .IsColumnNull(.ColumnNames().ValorDifICMS_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().ValorDifICMS_temp)
                Else
                    ValorDifICMS_temp = .ValorDifICMS_temp
                End If
                ' TipoFrete_temp is the byte column. Its null state is kept the same way as the
                ' double columns above.
                If .IsColumnNull(.ColumnNames().TipoFrete_temp) Then
                    SetColumnNull(objItensCot_tempInfo.ColumnNames().TipoFrete_temp)
                Else
                    TipoFrete_temp = .TipoFrete_temp
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs ValidaDados, then hands the whole object to the base Insert. A validation failure stops
    ''' the call before the base class is reached.
    ''' </summary>
    Public Sub Insert(ByVal objItensCot_tempInfo As ItensCot_tempInfo)
        Try
            ValidaDados(objItensCot_tempInfo)
            MyBase.Insert(objItensCot_tempInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validate-then-delegate order as Insert, but calls the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objItensCot_tempInfo As ItensCot_tempInfo)
        Try
            ValidaDados(objItensCot_tempInfo)
            MyBase.Alter(objItensCot_tempInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an ItensCot_tempInfo that carries only the five primary-key values and passes it to
    ''' the Delete overload that takes that type. Every other field keeps its default value.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_temp As Int16, _
                              ByVal Insumo_temp As String, _
                              ByVal ItemPed_Temp As Int16, _
                              ByVal NumPedido_temp As Int32, _
                              ByVal Obra_temp As String)


        Try
            ' Called before the info object is built, so any check placed there runs before
            ' anything is deleted.
            ValidaDELETE(Empresa_temp, Insumo_temp, ItemPed_Temp, NumPedido_temp, Obra_temp)
            Dim objItensCot_tempInfo As New ItensCot_tempInfo
            objItensCot_tempInfo.Empresa_temp = Empresa_temp
            objItensCot_tempInfo.Insumo_temp = Insumo_temp
            objItensCot_tempInfo.ItemPed_Temp = ItemPed_Temp
            objItensCot_tempInfo.NumPedido_temp = NumPedido_temp
            objItensCot_tempInfo.Obra_temp = Obra_temp
            Me.Delete(objItensCot_tempInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
