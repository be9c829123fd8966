' Base entity for the proposal table, built on SqlClientEntity, that turns typed column values
' into strings and back and writes rows through ADO commands. The string wrapper properties treat
' an empty string and a database null as the same value in both directions. The insert and update
' commands share one parameter list from CreateParameters, so the order of that list decides the
' column and placeholder order. Delete uses only the NumProp_pven key. The query helpers are
' created on first use and then cached per instance, and the validation routines collect every
' missing required field before throwing once.
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _PropostaVenda
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Aliases to support new language features"
#End Region

#Region " Data Fields "

    ''' <summary>
    ''' The getter returns String.Empty for a null column and otherwise formats the byte column as
    ''' text. The setter does the reverse, so reading and then writing back a null column keeps it
    ''' null.
    ''' </summary>
    Public Overridable Property s_IndicPrecoPreObra_pven() As String
        Get
            If IsColumnNull("IndicPrecoPreObra_pven") Then Return String.Empty
            Return MyBase.GetByteAsString(fields.IndicPrecoPreObra_pven)
        End Get
        Set(ByVal Value As String)
            ' In VB, comparing Nothing with String.Empty gives True, so both a Nothing and an
            ' empty value clear the column to null and skip the byte conversion.
            If String.Empty = Value Then
                SetColumnNull("IndicPrecoPreObra_pven")
            Else
                Me.IndicPrecoPreObra_pven = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IndicePrecoPosObra_pven() As String
        Get
            If IsColumnNull("IndicePrecoPosObra_pven") Then Return String.Empty
            Return MyBase.GetByteAsString(fields.IndicePrecoPosObra_pven)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("IndicePrecoPosObra_pven")
            Else
                Me.IndicePrecoPosObra_pven = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty mapping as the byte wrappers, but the column is converted through the
    ''' Double helpers.
    ''' </summary>
    Public Overridable Property s_JurosAnualPercent_pven() As String
        Get
            If IsColumnNull("JurosAnualPercent_pven") Then Return String.Empty
            Return MyBase.GetDoubleAsString(fields.JurosAnualPercent_pven)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("JurosAnualPercent_pven")
            Else
                Me.JurosAnualPercent_pven = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AplicacaoJuros_pven() As String
        Get
            If IsColumnNull("AplicacaoJuros_pven") Then Return String.Empty
            Return MyBase.GetByteAsString(fields.AplicacaoJuros_pven)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("AplicacaoJuros_pven")
            Else
                Me.AplicacaoJuros_pven = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TermoReserva_pven() As String
        Get
            If IsColumnNull("TermoReserva_pven") Then Return String.Empty
            Return MyBase.GetByteAsString(fields.TermoReserva_pven)
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TermoReserva_pven")
            Else
                Me.TermoReserva_pven = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first access with this entity as its owner. Every later call returns that same
    ''' cached instance.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Lazily created and cached like Where, so repeated calls return the same aggregate clause for
    ''' this entity.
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

#Region "Where Clause"
#End Region

#Region "Aggregate Clause"
#End Region

#Region "Persistence Overrides"
    ''' <summary>
    ''' Builds the column list and the positional placeholders from the same parameter collection.
    ''' Each column lines up with its "?" only because both are appended in one pass in parameter
    ''' order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sqlFields As New Text.StringBuilder
        Dim sqlValues As New Text.StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters
            sqlFields.Append("[")
            ' Each column name is the parameter name with every "@" removed, so @NumProp_pven
            ' becomes [NumProp_pven].
            sqlFields.Append(p.Name.Replace("@", ""))
            sqlFields.Append("],")
            ' Each column and each placeholder leaves a trailing comma that ToString(0, Length -
            ' 1) trims later. For two parameters this gives "[NumProp_pven],[Empresa_pven]" and
            ' "?,?". CreateParameters always appends parameters, so the trimmed length never goes
            ' negative.
            sqlValues.Append("?,")
        Next
        ' final syntax
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set as insert. The SQL text comes from GetSQLUpdate reading that
    ''' collection, so the SQL depends on the order set in CreateParameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlFields As New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' primary key/identity 
        cmd.Parameters.Append(Parameters.NumProp_pven)
        ' The declaration text is built after the key parameter is appended. The DELETE statement
        ' is then concatenated after that text, not in place of it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        With cmd
            .CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
        End With
        Return cmd
    End Function

    ''' <summary>
    ''' The append order here is the column order of the INSERT and the placeholder binding order. A
    ''' new column needs a line here, or insert and update will leave it out.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumProp_pven)
        cmd.Parameters.Append(Parameters.Empresa_pven)
        cmd.Parameters.Append(Parameters.Obra_pven)
        cmd.Parameters.Append(Parameters.NumPptCliente_pven)
        cmd.Parameters.Append(Parameters.CodPesVendedor_pven)
        cmd.Parameters.Append(Parameters.ValorTot_pven)
        cmd.Parameters.Append(Parameters.Juros_pven)
        cmd.Parameters.Append(Parameters.Multa_pven)
        cmd.Parameters.Append(Parameters.Desconto_pven)
        cmd.Parameters.Append(Parameters.Acrescimo_pven)
        cmd.Parameters.Append(Parameters.Periodo_pven)
        cmd.Parameters.Append(Parameters.UsrCad_pven)
        cmd.Parameters.Append(Parameters.DataCad_pven)
        cmd.Parameters.Append(Parameters.UsrAprov_pven)
        cmd.Parameters.Append(Parameters.DataAprov_pven)
        cmd.Parameters.Append(Parameters.UsrCancel_pven)
        cmd.Parameters.Append(Parameters.DataCancel_pven)
        cmd.Parameters.Append(Parameters.UsrConf_pven)
        cmd.Parameters.Append(Parameters.DataConf_pven)
        cmd.Parameters.Append(Parameters.StatusAprov_pven)
        cmd.Parameters.Append(Parameters.Status_pven)
        cmd.Parameters.Append(Parameters.PlanoIndexador_pven)
        cmd.Parameters.Append(Parameters.JurContrato_pven)
        cmd.Parameters.Append(Parameters.Adiantamento_pven)
        cmd.Parameters.Append(Parameters.ReajusteAnual_pven)
        cmd.Parameters.Append(Parameters.GerarResiduo_pven)
        cmd.Parameters.Append(Parameters.CarenciaAtraso_pven)
        cmd.Parameters.Append(Parameters.RetroagirIdx_pven)
        cmd.Parameters.Append(Parameters.DataBaseResiduo_pven)
        cmd.Parameters.Append(Parameters.CorrecaoAtr_pven)
        cmd.Parameters.Append(Parameters.CorrecaoProRata_pven)
        cmd.Parameters.Append(Parameters.CobrarTaxaBol_pven)
        cmd.Parameters.Append(Parameters.ValProvisaoCurto_pven)
        cmd.Parameters.Append(Parameters.ValProvisaoLongo_pven)
        cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_pven)
        cmd.Parameters.Append(Parameters.AntecipaCorrecao_pven)
        cmd.Parameters.Append(Parameters.CobrarJurosRecPosChave_pven)
        cmd.Parameters.Append(Parameters.TipoVenda_pven)
        cmd.Parameters.Append(Parameters.CodDvg_pven)
        cmd.Parameters.Append(Parameters.NumFin_pven)
        cmd.Parameters.Append(Parameters.CodHrq_pven)
        cmd.Parameters.Append(Parameters.NumComissao_pven)
        cmd.Parameters.Append(Parameters.Obs_pven)
        cmd.Parameters.Append(Parameters.MultaFracionada_pven)
        cmd.Parameters.Append(Parameters.AntecipaJurosLinear_pven)
        cmd.Parameters.Append(Parameters.PeriodoMesReajuste_pven)
        cmd.Parameters.Append(Parameters.DataProposta_pven)
        cmd.Parameters.Append(Parameters.ZerarCorrecaoNegativa_pven)
        cmd.Parameters.Append(Parameters.JuroAtrasoMensal_pven)
        cmd.Parameters.Append(Parameters.CorrecaoCrescente_pven)
        cmd.Parameters.Append(Parameters.CorrecaoAtrasoPerson_pven)
        cmd.Parameters.Append(Parameters.JurosAnual_pven)
        cmd.Parameters.Append(Parameters.PeriodoMesJuros_pven)
        cmd.Parameters.Append(Parameters.AnteciparCorrecaoProxPer_pven)
        cmd.Parameters.Append(Parameters.Anexos_pven)
        cmd.Parameters.Append(Parameters.PorcOportunidade_pven)
        cmd.Parameters.Append(Parameters.AteHabiteSe_pven)
        cmd.Parameters.Append(Parameters.RET_pven)
        cmd.Parameters.Append(Parameters.NumRet_pven)
        cmd.Parameters.Append(Parameters.NumCsf_pven)
        cmd.Parameters.Append(Parameters.DataIniContrato_pven)
        cmd.Parameters.Append(Parameters.DataFimContrato_pven)
        cmd.Parameters.Append(Parameters.TipoFianca_pven)
        cmd.Parameters.Append(Parameters.Txt1Fianca_pven)
        cmd.Parameters.Append(Parameters.Txt2Fianca_pven)
        cmd.Parameters.Append(Parameters.Txt3Fianca_pven)
        cmd.Parameters.Append(Parameters.DataFianca_pven)
        cmd.Parameters.Append(Parameters.ValFianca_pven)
        cmd.Parameters.Append(Parameters.NomeSegIncendio_pven)
        cmd.Parameters.Append(Parameters.ApoliceSegIncendio_pven)
        cmd.Parameters.Append(Parameters.ValSegIncendio_pven)
        cmd.Parameters.Append(Parameters.DataVencSegIncendio_pven)
        cmd.Parameters.Append(Parameters.ContratoCEF_pven)
        cmd.Parameters.Append(Parameters.HistLanc_pven)
        cmd.Parameters.Append(Parameters.HistLancRec_pven)
        cmd.Parameters.Append(Parameters.HistLancJurosCorrecao_pven)
        cmd.Parameters.Append(Parameters.SPEDPisCofins_pven)
        cmd.Parameters.Append(Parameters.Atividade_pven)
        cmd.Parameters.Append(Parameters.DiaRepasse_pven)
        cmd.Parameters.Append(Parameters.CobrarImposto_pven)
        cmd.Parameters.Append(Parameters.CobrarTaxaAdm_pven)
        cmd.Parameters.Append(Parameters.NumPcb_pven)
        cmd.Parameters.Append(Parameters.UtilizarDescUltimaParc_pven)
        cmd.Parameters.Append(Parameters.TipoContrato_pven)
        cmd.Parameters.Append(Parameters.MetodoAmortizacao_pven)
        ' These last five parameters are the columns behind the s_ string wrapper properties
        ' above.
        cmd.Parameters.Append(Parameters.IndicPrecoPreObra_pven)
        cmd.Parameters.Append(Parameters.IndicePrecoPosObra_pven)
        cmd.Parameters.Append(Parameters.JurosAnualPercent_pven)
        cmd.Parameters.Append(Parameters.AplicacaoJuros_pven)
        cmd.Parameters.Append(Parameters.TermoReserva_pven)
    End Sub

    ' Used to get rows by primary keys (Load by primary key)
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The entity has a one-column key. Delete binds the same NumProp_pven parameter, so a
        ' composite key would need both places changed.
        Return New String() {"NumProp_pven"}
    End Function
#End Region

#Region "Indexers"

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and then stepping forward. Each call costs
    ''' up to RowCount moves no matter where the cursor started.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        Dim i As Int32

        ' When Index is at or beyond RowCount, the loop moves RowCount - 1 times, which leaves
        ' the cursor on the last row.
        If Index >= RowCount Then
            ' With RowCount 5 and Index 7, the loop runs i = 0 to 3, which is four moves and ends
            ' on row 4. With RowCount 0 the loop runs no times.
            Rewind()

            For i = 0 To RowCount - 2
                MoveNext()
            Next i
        Else
            ' Zero and any negative index both land on the first row, so out-of-range low values
            ' never raise an error.
            If Index <= 0 Then
                Rewind()
            Else
                Rewind()
                Dim a As Int32
                ' Index moves from the first row reach row Index. For example, Index 2 makes two
                ' MoveNext calls and ends on the third row.
                For a = 0 To Index - 1
                    MoveNext()
                Next a
            End If
        End If
    End Sub

#End Region

#Region "String Properties"
#End Region

#Region "Intellisense Proxy"
#End Region

#Region "_joins"
    ''' <summary>
    ''' The proxy is registered with Query only when it is first created. Later calls return the
    ''' cached proxy without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

#Region "Strongly Typed Parameters"
#End Region

#Region "Parameters"
#End Region


    ''' <summary>
    ''' Runs only the not-null check. The bare Throw rethrows the same exception and keeps its
    ''' original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPropostaVendaInfo As PropostaVendaInfo)
        Try
            ValidaDadosNotNull(objPropostaVendaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumProp_pven As Integer)
    End Sub

    ''' <summary>
    ''' Collects the name of every missing field, each followed by a comma, so the caller gets all
    ''' of them in one exception. For example, a missing Obra_pven and DataCad_pven give
    ''' "Obra_pven,DataCad_pven,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPropostaVendaInfo As PropostaVendaInfo)
        Dim sMsgException As String = ""
        Try
            ' Obra_pven and UsrCad_pven count as missing only when they are Nothing, so an empty
            ' but non-Nothing value passes this check.
            If objPropostaVendaInfo.Obra_pven Is Nothing Then
                sMsgException += "Obra_pven,"
            End If
            If objPropostaVendaInfo.UsrCad_pven Is Nothing Then
                sMsgException += "UsrCad_pven,"
            End If
            ' The three date fields count as missing when they compare equal to this midnight
            ' text.
            If objPropostaVendaInfo.DataCad_pven = "#12:00:00 AM#" Then
                sMsgException += "DataCad_pven,"
            End If
            If objPropostaVendaInfo.DataBaseResiduo_pven = "#12:00:00 AM#" Then
                sMsgException += "DataBaseResiduo_pven,"
            End If
            If objPropostaVendaInfo.DataProposta_pven = "#12:00:00 AM#" Then
                sMsgException += "DataProposta_pven,"
            End If
            'Verificar se os campos obrigatórios foram preenchidos
            If sMsgException <> "" Then
                ' The exception is thrown only when at least one field name was added. Its second
                ' argument carries the comma-terminated list built above.
                Throw New ExceptionValoresInvalidos("", sMsgException)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
