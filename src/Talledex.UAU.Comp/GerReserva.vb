' Manages reservations of property units in the database: status changes, lookups, saving,
' deleting, scheduled expiry and business validation. Writes use either hand-built SQL run through
' a Repositorio.Reserva's ExecuteSql, or the repository's Insert, Alter and DeleteFromQuery.
' Lookups configure Where, Joins and result columns on a fresh repository object and then call
' Query.Load. Each reservation is keyed by company, product and personalization, with Num_rsv
' numbering reservations inside that triple. GravarReserva, ExcluirReserva and ExpirarReservas run
' their steps in a transaction on the thread's TransactionMgr and keep the unit status in step,
' promoting the lowest-numbered queued reservation when the last active or confirmed one goes
' away.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' ComClass exposes the public members of the class to COM clients.
''' </summary>
<ComClass()>
Public Class GerReserva

    ''' <summary>
    ''' The parameterless constructor lets COM clients create the class. The class declares no
    ''' fields, so every method works only from its arguments and the database.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#Region "Enum"
    ''' <summary>
    ''' These are the reservation states stored in Status_rsv. Their numeric values are persisted,
    ''' and several SQL strings here embed them directly: Status_rsv = 1 in
    ''' NumMaxReservaAtivaAtingida and Status_rsv &lt;&gt; 6 in ConsultarDadosControleReserva.
    ''' Renumbering the enum would therefore change those queries without any error.
    ''' </summary>
    Public Enum EnumStatusReserva
        Ativa = 1
        Vendida = 2
        Expirou = 3
        Cancelado = 4
        AtivaConfirmada = 5
        FilaDeReserva = 6
        Pendente = 7
        Paga = 8
    End Enum
#End Region

#Region "Atualização"
    ''' <summary>
    ''' Sets one reservation, identified by its full key, to EnumStatus. Only Cancelado and
    ''' AtivaConfirmada also write a user and date pair; for other statuses the optional arguments
    ''' are ignored. Dates are written as MM/dd/yyyy HH:mm:ss literals. An omitted date is Date's
    ''' default value, and that value is still written when one of those two statuses is used.
    ''' </summary>
    Public Sub AlterarStatusReserva(ByVal EnumStatus As EnumStatusReserva, ByVal Empresa_rsv As Short, ByVal NumProd_rsv As Integer, ByVal NumPer_rsv As Integer, ByVal Num_rsv As Integer, _
         Optional ByVal UsrCancel_rsv As String = "", Optional ByVal DataCancel_rsv As Date = Nothing, _
         Optional ByVal UsrConfir_rsv As String = "", Optional ByVal DataConfir_rsv As Date = Nothing _
         )
        Try
            Dim CommandText As New StringBuilder
            Dim ObjReserva As New Repositorio.Reserva
            CommandText.Append("UPDATE " & ObjReserva.QuerySource)
            ' CInt writes the enum's number, so Cancelado becomes SET Status_rsv = 4.
            CommandText.Append(" SET Status_rsv = " & CInt(EnumStatus))
            Select Case EnumStatus
                Case EnumStatusReserva.Cancelado
                    ' Single quotes are doubled, so a name such as O'Neil ends the string literal
                    ' only at the real closing quote. The confirmation user is trimmed; the
                    ' cancellation user is not.
                    CommandText.Append(", UsrCancel_rsv = '" & Replace(UsrCancel_rsv, "'", "''") & "'")
                    CommandText.Append(", DataCancel_rsv = '" & DataCancel_rsv.ToString("MM/dd/yyyy HH:mm:ss") & "'")
                Case EnumStatusReserva.AtivaConfirmada
                    CommandText.Append(", UsrConfir_rsv = '" & Replace(UsrConfir_rsv.Trim, "'", "''") & "'")
                    CommandText.Append(", DataConfir_rsv = '" & DataConfir_rsv.ToString("MM/dd/yyyy HH:mm:ss") & "'")
            End Select
            ' The WHERE clause names every key column, so at most one reservation changes. A key
            ' that matches nothing updates no rows.
            CommandText.Append(" WHERE Empresa_rsv = " & CInt(Empresa_rsv))
            CommandText.Append(" AND NumProd_rsv = " & CStr(NumProd_rsv))
            CommandText.Append(" AND NumPer_rsv = " & CStr(NumPer_rsv))
            CommandText.Append(" AND Num_rsv = " & CStr(Num_rsv))

            ObjReserva.ExecuteSql(CommandText.ToString)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same update as the overload above, but targets every reservation of the unit
    ''' whose current status is in the comma-separated Status_rsv list, rather than one Num_rsv. For
    ''' example, EnumStatus Cancelado with Status_rsv "1,6" cancels all active and queued
    ''' reservations of that unit in one statement.
    ''' </summary>
    Public Sub AlterarStatusReserva(ByVal EnumStatus As EnumStatusReserva, _
            ByVal Empresa_rsv As Short, ByVal NumProd_rsv As Integer, ByVal NumPer_rsv As Integer, _
            ByVal Status_rsv As String, Optional ByVal UsrCancel_rsv As String = "", Optional ByVal DataCancel_rsv As Date = Nothing, _
            Optional ByVal UsrConfir_rsv As String = "", Optional ByVal DataConfir_rsv As Date = Nothing _
            )
        Try
            Dim CommandText As New StringBuilder
            Dim ObjReserva As New Repositorio.Reserva
            CommandText.Append("UPDATE " & ObjReserva.QuerySource)
            CommandText.Append(" SET Status_rsv = " & CInt(EnumStatus))

            Select Case EnumStatus
                Case EnumStatusReserva.Cancelado
                    CommandText.Append(", UsrCancel_rsv = '" & Replace(UsrCancel_rsv, "'", "''") & "'")
                    CommandText.Append(", DataCancel_rsv = '" & DataCancel_rsv.ToString("MM/dd/yyyy HH:mm:ss") & "'")
                Case EnumStatusReserva.AtivaConfirmada
                    CommandText.Append(", UsrConfir_rsv = '" & Replace(UsrConfir_rsv.Trim, "'", "''") & "'")
                    CommandText.Append(", DataConfir_rsv = '" & DataConfir_rsv.ToString("MM/dd/yyyy HH:mm:ss") & "'")
            End Select

            CommandText.Append(" WHERE Empresa_rsv = " & CInt(Empresa_rsv))
            CommandText.Append(" AND NumProd_rsv = " & CStr(NumProd_rsv))
            CommandText.Append(" AND NumPer_rsv = " & CStr(NumPer_rsv))
            ' MontaListaStatus normalizes the caller's list before it is placed in the IN clause.
            CommandText.Append(" AND Status_rsv IN (" & MontaListaStatus(Status_rsv) & ")")

            ObjReserva.ExecuteSql(CommandText.ToString)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Splits on commas, parses each item as an integer and joins the items again, so " 1, 6 "
    ''' becomes "1,6". Any item that is not an integer makes Integer.Parse throw, and the update is
    ''' then never run. This includes the empty item produced by "" or "1,,6".
    ''' </summary>
    Private Function MontaListaStatus(ByVal Status As String) As String
        Dim Codigos As New System.Collections.Generic.List(Of String)
        For Each Item As String In Status.Split(","c)
            Codigos.Add(CStr(Integer.Parse(Item.Trim())))
        Next
        Return String.Join(",", Codigos)
    End Function
#End Region

#Region "Consultas"

    ''' <summary>
    ''' Loads the reservations a given seller holds on the unit while they are Ativa or
    ''' AtivaConfirmada. An empty result means the seller holds none in those states.
    ''' </summary>
    Public Function ConsultarReservaVendedor(ByVal Empresa_rsv As Short, ByVal NumProd_rsv As Integer, ByVal NumPer_rsv As Integer, ByVal Vendedor_rsv As Integer) As Repositorio.Reserva
        Try
            Dim ObjReserva As New Repositorio.Reserva
            ObjReserva.Where.Empresa_rsv.Operator = UAU.DAL.WhereParameter.Operand.Equal
            ObjReserva.Where.Empresa_rsv.Value = Empresa_rsv
            ObjReserva.Where.NumProd_rsv.Operator = UAU.DAL.WhereParameter.Operand.Equal
            ObjReserva.Where.NumProd_rsv.Value = NumProd_rsv
            ObjReserva.Where.NumPer_rsv.Operator = UAU.DAL.WhereParameter.Operand.Equal
            ObjReserva.Where.NumPer_rsv.Value = NumPer_rsv
            ObjReserva.Where.Vendedor_rsv.Operator = UAU.DAL.WhereParameter.Operand.Equal
            ObjReserva.Where.Vendedor_rsv.Value = Vendedor_rsv
            ObjReserva.Where.Status_rsv.Operator = UAU.DAL.WhereParameter.Operand.In
            ' The In operand takes its list as text; the two enum values produce "1, 5".
            ObjReserva.Where.Status_rsv.Value = CStr(CInt(EnumStatusReserva.Ativa)) & ", " & CStr(CInt(EnumStatusReserva.AtivaConfirmada))

            ObjReserva.Query.Load()
            Return ObjReserva
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads the unit's reservations whose status is in Status, a comma-separated list such as
    ''' "1,5", together with their fee entry data from MontaObjetoReserva. Status is passed to the
    ''' In operand unchanged. Overload resolution picks this version when the fourth argument is a
    ''' String, and the single-reservation version when it is an Integer.
    ''' </summary>
    Public Function ConsultarReservas(ByVal CodEmpresa As Integer, ByVal CodProd As Integer, ByVal CodPerson As Integer, ByVal Status As String) As Repositorio.Reserva
        Dim ObjReserva As New Repositorio.Reserva

        ' The object created above is replaced by the preconfigured one. Its joins and result
        ' columns must be in place before the filters are set and Load is called.
        ObjReserva = MontaObjetoReserva()

        ObjReserva.Where.Empresa_rsv.Value = CodEmpresa
        ObjReserva.Where.NumProd_rsv.Value = CodProd
        ObjReserva.Where.NumPer_rsv.Value = CodPerson
        ObjReserva.Where.Status_rsv.Operator = UAU.DAL.WhereParameter.Operand.In
        ObjReserva.Where.Status_rsv.Value = Status
        ObjReserva.Query.Load()

        Return ObjReserva
    End Function

    ''' <summary>
    ''' Loads one reservation by full key, with the same fee joins. When no reservation matches,
    ''' DefaultView.EOF is true, which ExcluirReserva checks before using the row.
    ''' </summary>
    Public Function ConsultarReservas(ByVal CodEmpresa As Integer, ByVal CodProd As Integer, ByVal CodPerson As Integer, ByVal CodReserva As Integer) As Repositorio.Reserva
        Dim ObjReserva As New Repositorio.Reserva

        ObjReserva = MontaObjetoReserva()

        ObjReserva.Where.Empresa_rsv.Value = CodEmpresa
        ObjReserva.Where.NumProd_rsv.Value = CodProd
        ObjReserva.Where.NumPer_rsv.Value = CodPerson
        ObjReserva.Where.Num_rsv.Value = CodReserva
        ObjReserva.Query.Load()
        Return ObjReserva
    End Function

    ''' <summary>
    ''' Returns the reservation only together with its linked financial entry. The inner join on
    ''' company, bank, account, entry number and EntSai means a reservation with no linked entry
    ''' yields no row, unlike the left joins in MontaObjetoReserva.
    ''' </summary>
    Public Function ConsultarReservaControlFinanc(ByVal CodEmpresa As Integer, ByVal CodProd As Integer, ByVal CodPerson As Integer, ByVal CodReserva As Integer) As Repositorio.Reserva
        Dim ObjReserva As New Repositorio.Reserva

        ObjReserva.Query.AddResultColumn("Empresa_es")
        ObjReserva.Query.AddResultColumn("Banco_es")
        ObjReserva.Query.AddResultColumn("Conta_es")
        ObjReserva.Query.AddResultColumn("Num_es")
        ObjReserva.Query.AddResultColumn("Data_es")

        ObjReserva.Joins.Add("EntSaiEmpAplic", UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
        ObjReserva.Joins("EntSaiEmpAplic").Empresa_rsv.JoinColumn = "Empresa_es"
        ObjReserva.Joins("EntSaiEmpAplic").Banco_rsv.JoinColumn = "Banco_es"
        ObjReserva.Joins("EntSaiEmpAplic").Conta_rsv.JoinColumn = "Conta_es"
        ObjReserva.Joins("EntSaiEmpAplic").NumEs_rsv.JoinColumn = "Num_es"
        ObjReserva.Joins("EntSaiEmpAplic").EntSai_rsv.JoinColumn = "EntSai_es"

        ObjReserva.Where.Empresa_rsv.Value = CodEmpresa
        ObjReserva.Where.NumProd_rsv.Value = CodProd
        ObjReserva.Where.NumPer_rsv.Value = CodPerson
        ObjReserva.Where.Num_rsv.Value = CodReserva
        ObjReserva.Query.Load()
        Return ObjReserva
    End Function

    ''' <summary>
    ''' Loads the unit's reservations in the listed statuses with the product description, company
    ''' description and seller name, and computes DataFim_rsv as the end of the validity period. The
    ''' joins are inner joins, so a reservation whose product, company or seller row is missing is
    ''' left out. ValidacaoDeNegocioReserva counts these rows to decide whether another active or
    ''' confirmed reservation exists.
    ''' </summary>
    Public Function ConsultarDadosControleReserva(ByVal CodEmpresa As Integer, ByVal CodProd As Integer, ByVal CodPerson As Integer, ByVal Status As String) As Repositorio.Reserva
        Dim ObjReserva As New Repositorio.Reserva
        ' DataFim_rsv is Data_rsv plus Periodo_rsv minutes; for example, 10:00 plus 90 gives
        ' 11:30. It is NULL for open-ended reservations (TempoIndet_rsv not 0) and for queued ones
        ' (status 6). Converting through style 120 text and back drops fractions of a second.
        ObjReserva.Query.AddResultExpression("CASE WHEN (TempoIndet_rsv = 0 AND Status_rsv <> 6) " & _
                                            "THEN CONVERT( DATETIME ,( CONVERT( VARCHAR , DATEADD(""mi"", Reserva.Periodo_rsv, " & _
                                            "Reserva.Data_rsv),120))) ELSE NULL END", "DataFim_rsv")
        ObjReserva.Query.AddResultColumn("Num_rsv")
        ObjReserva.Query.AddResultColumn("NumProd_rsv")
        ObjReserva.Query.AddResultColumn("Empresa_rsv")
        ObjReserva.Query.AddResultColumn("NumPer_rsv")
        ObjReserva.Query.AddResultColumn("DataCad_rsv")
        ObjReserva.Query.AddResultColumn("Vendedor_rsv")
        ObjReserva.Query.AddResultColumn("TempoIndet_rsv")
        ObjReserva.Query.AddResultColumn("Status_rsv")

        ObjReserva.Joins.Add("PrdSrv", UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
        ObjReserva.Joins("PrdSrv").NumProd_rsv.JoinColumn = "NumProd_psc"
        ObjReserva.Joins("PrdSrv").AddResultColumn("Descricao_psc")

        ObjReserva.Joins.Add("Empresas", UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
        ObjReserva.Joins("Empresas").Empresa_rsv.JoinColumn = "Codigo_emp"
        ObjReserva.Joins("Empresas").AddResultColumn("Desc_emp")

        ObjReserva.Joins.Add("Pessoas", UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
        ObjReserva.Joins("Pessoas").Vendedor_rsv.JoinColumn = "Cod_pes"
        ObjReserva.Joins("Pessoas").AddResultColumn("Nome_pes")

        ObjReserva.Where.Empresa_rsv.Value = CodEmpresa
        ObjReserva.Where.NumProd_rsv.Value = CodProd
        ObjReserva.Where.NumPer_rsv.Value = CodPerson
        ObjReserva.Where.Status_rsv.Operator = UAU.DAL.WhereParameter.Operand.In
        ObjReserva.Where.Status_rsv.Value = Status
        ObjReserva.Query.Load()
        Return ObjReserva
    End Function

    ''' <summary>
    ''' Finds a company's reservations that carry a given proposal number, limited to units of the
    ''' given Obra. UnidadePer links each reservation to its unit, and PropostaBloco is joined from
    ''' UnidadePer on company and Obra. Both joins must be added in this order, because the second
    ''' one refers to the first.
    ''' </summary>
    Public Function ConsultaReservaPorProposta(ByVal CodEmpresa As Integer, ByVal Obra As String, ByVal NumProposta As Integer) As Repositorio.Reserva
        Dim ObjReserva As New Repositorio.Reserva
        Dim ObjUnidadePer As New Repositorio.UnidadePer

        ObjReserva.Joins.Add("UnidadePer", UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
        ObjReserva.Joins("UnidadePer").Empresa_rsv.JoinColumn = "Empresa_unid"
        ObjReserva.Joins("UnidadePer").NumProd_rsv.JoinColumn = "Prod_unid"
        ObjReserva.Joins("UnidadePer").NumPer_rsv.JoinColumn = "NumPer_unid"

        'INNER JOIN PropostaBloco 
        '    On PropostaBloco.Empresa_prp = UnidadePer.Empresa_unid And PropostaBloco.Obra_prp = UnidadePer.Obra_unid

        ObjReserva.Joins.Add("PropostaBloco", UAU.DAL.JoinParameter.enumJoinType.InnerJoin)
        ' AddJoinCondition ties PropostaBloco to columns of the UnidadePer join rather than of
        ' Reserva, which matches the SQL in the comment above.
        ObjReserva.Joins("PropostaBloco").AddJoinCondition(ObjReserva.Joins("UnidadePer"), UnidadePer.Parameters.Empresa_unid, UAU.DAL.WhereParameter.Operand.Equal).JoinColumn = "Empresa_prp"
        ObjReserva.Joins("PropostaBloco").AddJoinCondition(ObjReserva.Joins("UnidadePer"), UnidadePer.Parameters.Obra_unid, UAU.DAL.WhereParameter.Operand.Equal).JoinColumn = "Obra_prp"

        ' ObjUnidadePer is never loaded. It only supplies a configured Obra_unid where parameter,
        ' which is attached to the reservation query so the filter applies to the joined
        ' UnidadePer rows.
        ObjUnidadePer.Where.Obra_unid.Value = Obra
        ObjReserva.Query.AddWhereParemeter(ObjUnidadePer.Where.Obra_unid)

        'Where
        ObjReserva.Where.Empresa_rsv.Value = CodEmpresa
        ObjReserva.Where.NumProposta_rsv.Value = NumProposta

        ObjReserva.Query.Load()

        Return ObjReserva
    End Function

    ''' <summary>
    ''' Returns at most qtdConsecutiva reservations of the unit, newest DataCad_rsv first, with
    ''' seller, creation date and status. ValidacaoDeNegocioReserva reads them from the top to
    ''' measure how many reservations in a row one seller has made.
    ''' </summary>
    Public Function ConsultarUltimasReservas(ByVal CodEmpresa As Integer, ByVal CodProduto As Integer, ByVal NumPerson As Integer, ByVal qtdConsecutiva As Integer) As Repositorio.Reserva
        Dim ObjReserva As New Repositorio.Reserva
        ObjReserva.Query.Top = qtdConsecutiva
        ObjReserva.Query.AddResultColumn("Vendedor_rsv")
        ObjReserva.Query.AddResultColumn("DataCad_rsv")
        ObjReserva.Query.AddResultColumn("Status_rsv")
        ObjReserva.Where.Empresa_rsv.Value = CodEmpresa
        ObjReserva.Where.NumProd_rsv.Value = CodProduto
        ObjReserva.Where.NumPer_rsv.Value = NumPerson
        ' The descending order on creation date is what makes the Top rows the latest
        ' reservations.
        ObjReserva.Query.AddOrderBy("DataCad_rsv", UAU.DAL.WhereParameter.Dir.DESC)
        ObjReserva.Query.Load()
        Return ObjReserva
    End Function

    ''' <summary>
    ''' Builds the shared reservation query used by both ConsultarReservas overloads. It adds left
    ''' joins to the fee entry, bank, current account and category tables, so reservations without a
    ''' fee still come back, with NULL fee columns. Callers add their filters and then call Load.
    ''' </summary>
    Private Function MontaObjetoReserva() As Repositorio.Reserva
        Dim ObjReserva As New Repositorio.Reserva
        ' These expressions name the CAP and CategoriasDeTipoDeMovimentacao joins added below, so
        ' renaming either join breaks them. Both read Desc_cger, and the distinct aliases keep the
        ' two descriptions apart.
        ObjReserva.Query.AddResultExpression("CAP.Desc_cger", "Desc_cgerCAP")
        ObjReserva.Query.AddResultExpression("CategoriasDeTipoDeMovimentacao.Desc_cger", "Desc_cgerCateg")

        ' These five join columns match those in ConsultarReservaControlFinanc. The entry is found
        ' by the company, bank, account, entry number and EntSai value copied onto the
        ' reservation.
        ObjReserva.Joins.Add("EntSaiEmpAplic", UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
        ObjReserva.Joins("EntSaiEmpAplic").Empresa_rsv.JoinColumn = "Empresa_es"
        ObjReserva.Joins("EntSaiEmpAplic").Banco_rsv.JoinColumn = "Banco_es"
        ObjReserva.Joins("EntSaiEmpAplic").Conta_rsv.JoinColumn = "Conta_es"
        ObjReserva.Joins("EntSaiEmpAplic").NumEs_rsv.JoinColumn = "Num_es"
        ObjReserva.Joins("EntSaiEmpAplic").EntSai_rsv.JoinColumn = "EntSai_es"

        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("Data_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("Valor_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("Natureza_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("Cap_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("MesPL_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("NumDoc_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("Emissao_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("HistLanc_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("CategMovFin_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("NumAplic_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("StatusAplic_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("NumSeq_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("DataCad_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("Obra_es")
        ObjReserva.Joins("EntSaiEmpAplic").AddResultColumn("LancManual_es")

        ' Bancos is matched on the bank number only; CCorrente is matched on bank number and
        ' account.
        ObjReserva.Joins.Add("Bancos", UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
        ObjReserva.Joins("Bancos").Banco_rsv.JoinColumn = "Numero_banco"
        ObjReserva.Joins("Bancos").AddResultColumn("Nome_banco")

        ObjReserva.Joins.Add("CCorrente", UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
        ObjReserva.Joins("CCorrente").Banco_rsv.JoinColumn = "Numero_banco"
        ObjReserva.Joins("CCorrente").Conta_rsv.JoinColumn = "Conta_banco"
        ObjReserva.Joins("CCorrente").AddResultColumn("Descri_banco")

        ' The category joins hang off EntSaiEmpAplic, not Reserva, so EntSaiEmpAplic must be
        ' joined first. Because all joins are left joins, a reservation without a fee gets NULL
        ' descriptions.
        ObjReserva.Joins.Add("CategoriasDeMovFin", UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
        ObjReserva.Joins("CategoriasDeMovFin").AddJoinCondition(ObjReserva.Joins("EntSaiEmpAplic"), _
                                            EntSaiEmpAplic.Parameters.CategMovFin_es, UAU.DAL.WhereParameter.Operand.Equal).JoinColumn = "Codigo_cmf"
        ObjReserva.Joins("CategoriasDeMovFin").AddResultColumn("Desc_cmf")

        ' CategoriasDeTipoDeMovimentacao matches Codigo_cger to Natureza_es, while the CAP join
        ' below matches Codigo_cger to Cap_es. This gives two descriptions from the same code
        ' column.
        ObjReserva.Joins.Add("CategoriasDeTipoDeMovimentacao", UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
        ObjReserva.Joins("CategoriasDeTipoDeMovimentacao").AddJoinCondition(ObjReserva.Joins("EntSaiEmpAplic"), _
                                            EntSaiEmpAplic.Parameters.Natureza_es, UAU.DAL.WhereParameter.Operand.Equal).JoinColumn = "Codigo_cger"

        ObjReserva.Joins.Add("CAP", UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
        ObjReserva.Joins("CAP").AddJoinCondition(ObjReserva.Joins("EntSaiEmpAplic"), _
                                           EntSaiEmpAplic.Parameters.Cap_es, UAU.DAL.WhereParameter.Operand.Equal).JoinColumn = "Codigo_cger"
        Return ObjReserva
    End Function
#End Region

#Region "Métodos/Funções Gerenciais"

    ''' <summary>
    ''' Grava ou altera uma reserva para um produto
    ''' </summary>
    Public Function GravarReserva(ByVal DadosReserva As Repositorio.ReservaInfo, ByVal DadosTaxa As Repositorio.EntSaiEmpAplicInfo, ByVal UsrLogin As String) As Integer
        ' Saves the fee entry first, then the reservation, in one transaction, and returns the
        ' reservation number. The fee must go first because a paid new reservation copies the
        ' fee's newly generated Num_es into NumEs_rsv. Any exception rolls the whole save back and
        ' is rethrown.
        Dim objGerNumControl As New GerNumControl
        Dim ObjTransaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try
            ' The transaction begins before any write, so the fee, the reservation and the unit
            ' status changes commit or roll back together.
            ObjTransaction.BeginTransaction()

            'Se gerou taxa
            If DadosTaxa IsNot Nothing Then
                'Se for uma inclusão gera numeração para a taxa
                If DadosTaxa.Num_es = 0 Then
                    ' A new fee entry takes its number from the "Controles-Financeiros" control
                    ' counter. A nonzero Num_es means the entry already exists, so it is altered
                    ' instead.
                    DadosTaxa.Num_es = objGerNumControl.GeraNumControl("Controles-Financeiros", 0)
                    InserirTaxaReserva(DadosTaxa)
                Else
                    AlterarTaxaReserva(DadosTaxa)
                End If
            End If
            If DadosReserva IsNot Nothing Then
                'Se for uma inclusão gera numeração para a reserva
                If DadosReserva.Num_rsv = 0 Then

                    ' The new number is the unit's highest Num_rsv plus one; see
                    ' RetornaUltimoCodReserva.
                    DadosReserva.Num_rsv = RetornaUltimoCodReserva(DadosReserva.Empresa_rsv, DadosReserva.NumProd_rsv, DadosReserva.NumPer_rsv)
                    ' A confirmation number is generated only when a confirming user is set and no
                    ' number has been assigned yet. It comes from the counter requested with the
                    ' product and company.
                    If Not String.IsNullOrEmpty(DadosReserva.UsrConfir_rsv) Then
                        If DadosReserva.NumConf_rsv = 0 Then
                            DadosReserva.NumConf_rsv = objGerNumControl.GeraNumControl(DadosReserva.NumProd_rsv, DadosReserva.Empresa_rsv)
                        End If
                    End If

                    'Se reserva já foi paga, preenche o valor de numEs, que acabou de ser inserido
                    If DadosReserva.ReservaPaga_rsv Then
                        ' When a new reservation is marked paid, DadosTaxa must be supplied,
                        ' because its Num_es is read here.
                        DadosReserva.NumEs_rsv = DadosTaxa.Num_es
                    End If

                    ' After the insert, any status other than Cancelado marks the unit Reservado
                    ' and records the change with the ReservaVenda message.
                    InserirReserva(DadosReserva)
                    If DadosReserva.Status_rsv <> EnumStatusReserva.Cancelado Then
                        Dim ObjGerPersonalizacoes As New GerPersonalizacoes
                        ObjGerPersonalizacoes.AlterarStatusUnidade(GerPersonalizacoes.EnumStatusUnidade.Reservado, DadosReserva.Empresa_rsv, DadosReserva.NumProd_rsv, DadosReserva.NumPer_rsv, UsrLogin,
                            True, GerVenda.EnumMensagemStatusUnidade.ReservaVenda)
                    End If
                Else

                    If Not String.IsNullOrEmpty(DadosReserva.UsrConfir_rsv) Then
                        If DadosReserva.NumConf_rsv = 0 Then
                            DadosReserva.NumConf_rsv = objGerNumControl.GeraNumControl(DadosReserva.NumProd_rsv, DadosReserva.Empresa_rsv)
                        End If
                    End If

                    ' For an existing reservation, a fee saved in this call is linked only if the
                    ' reservation is paid and no entry is linked yet.
                    If DadosReserva.ReservaPaga_rsv AndAlso (DadosReserva.NumEs_rsv = 0 And DadosTaxa IsNot Nothing) Then
                        'Se reserva já foi paga, preenche o valor de numEs, que acabou de ser inserido
                        DadosReserva.NumEs_rsv = DadosTaxa.Num_es
                    End If

                    ' A reservation that still points at an entry but is no longer marked paid has
                    ' its link removed. Bank, account and entry number are set to null and saved
                    ' first. Only then is the old entry deleted, using the values kept in iBanco,
                    ' sConta and iNumEs, so no saved reservation is left pointing at a deleted
                    ' entry.
                    If Not DadosReserva.IsColumnNull("NumEs_rsv") Then
                        If DadosReserva.NumEs_rsv > 0 And Not DadosReserva.ReservaPaga_rsv Then
                            Dim iBanco As Integer = DadosReserva.Banco_rsv
                            Dim sConta As String = DadosReserva.Conta_rsv
                            Dim iNumEs As Integer = DadosReserva.NumEs_rsv

                            DadosReserva.SetColumnNull("Banco_rsv")
                            DadosReserva.SetColumnNull("Conta_rsv")
                            DadosReserva.SetColumnNull("NumEs_rsv")

                            AlterarReserva(DadosReserva)
                            ExcluirTaxaReserva(DadosReserva.Empresa_rsv, iBanco, sConta, iNumEs)
                        Else
                            AlterarReserva(DadosReserva)
                        End If
                    Else
                        AlterarReserva(DadosReserva)
                    End If

                    ' Cancelling an existing reservation may free the unit. If no Ativa or
                    ' AtivaConfirmada reservation remains, the lowest-numbered queued one is
                    ' promoted. If the queue is also empty, the unit returns to Dacao when
                    ' EraUnidadeDacao says it was one, and otherwise to Disponivel.
                    Select Case DadosReserva.Status_rsv
                        Case EnumStatusReserva.Cancelado
                            Dim dtRsv As Repositorio.Reserva
                            dtRsv = New Repositorio.Reserva

                            ' The String fourth argument, "1,5", selects the status-list overload
                            ' of ConsultarReservas.
                            Dim dtReservaAtivaConfirmada As Repositorio.Reserva = Me.ConsultarReservas(DadosReserva.Empresa_rsv, DadosReserva.NumProd_rsv, DadosReserva.NumPer_rsv, CStr(CInt(EnumStatusReserva.Ativa)) & "," & CStr(CInt(EnumStatusReserva.AtivaConfirmada)))

                            'Ativação da primeira reserva da fila
                            If dtReservaAtivaConfirmada.DefaultView.EOF Then
                                If Not Me.AtivaPrimeiraReservaFila(DadosReserva.Empresa_rsv, DadosReserva.NumProd_rsv, DadosReserva.NumPer_rsv) Then
                                    Dim objGerPersonalizacoes As New GerPersonalizacoes
                                    Dim enumStatus As Integer
                                    ' IIf evaluates both branch values and returns an Object,
                                    ' which is converted to the Integer status.
                                    enumStatus = IIf(objGerPersonalizacoes.EraUnidadeDacao(DadosReserva.Empresa_rsv, DadosReserva.NumProd_rsv, DadosReserva.NumPer_rsv), GerPersonalizacoes.EnumStatusUnidade.Dacao, GerPersonalizacoes.EnumStatusUnidade.Disponivel)
                                    objGerPersonalizacoes.AlterarStatusUnidade(enumStatus, DadosReserva.Empresa_rsv, DadosReserva.NumProd_rsv, DadosReserva.NumPer_rsv, UsrLogin,
                                        True, GerVenda.EnumMensagemStatusUnidade.ReservaVenda)
                                End If
                            End If
                    End Select
                End If
            End If

            ' Confirming a reservation, whether new or existing, cancels every queued reservation
            ' of the unit in the same transaction, recording Login_rsv as the cancelling user.
            Select Case DadosReserva.Status_rsv
                Case EnumStatusReserva.AtivaConfirmada
                    Me.CancelaReservasFila(DadosReserva.Empresa_rsv, DadosReserva.NumProd_rsv, DadosReserva.NumPer_rsv, DadosReserva.Login_rsv)
            End Select

            ObjTransaction.CommitTransaction()

            ' Assigning to the function name sets the return value; after an insert, Num_rsv holds
            ' the generated number.
            GravarReserva = DadosReserva.Num_rsv
        Catch ex As Exception
            ObjTransaction.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Atualiza com o status cancelado as reservas que estão na fila
    ''' de reserva de um determinado produto
    ''' </summary>
    Public Sub CancelaReservasFila(ByVal CodEmpresa As Integer, ByVal CodProduto As Integer, ByVal NumPerson As Integer, ByVal Usuario As String)
        ' Cancels every reservation of the unit in FilaDeReserva status, stamping the cancelling
        ' user and the database server's current time. Rows in any other status are untouched, and
        ' an empty queue leaves nothing changed.
        Dim CommandText As New Text.StringBuilder
        Dim ObjReserva As New Repositorio.Reserva

        CommandText.Append("UPDATE " & ObjReserva.QuerySource)
        ' Concatenating the enum writes its number, so this is Status_rsv = 4, and the filter
        ' below is Status_rsv = 6.
        CommandText.Append(" SET Status_rsv = " & EnumStatusReserva.Cancelado)
        CommandText.Append(",UsrCancel_rsv = '" & Replace(Usuario, "'", "''") & "'")
        CommandText.Append(",DataCancel_rsv =  GetDate()")
        CommandText.Append(" WHERE Empresa_rsv = " & CodEmpresa)
        CommandText.Append(" AND NumProd_rsv = " & CodProduto)
        CommandText.Append(" AND NumPer_rsv = " & NumPerson)
        CommandText.Append(" AND Status_rsv = " & EnumStatusReserva.FilaDeReserva)

        ObjReserva.ExecuteSql(CommandText.ToString)
    End Sub

    ''' <summary>
    ''' Promotes the lowest-numbered queued reservation of the unit to Ativa and returns True, or
    ''' returns False when no queued reservation can be promoted. Callers use the False result to
    ''' decide to free the unit instead.
    ''' </summary>
    Public Function AtivaPrimeiraReservaFila(ByVal CodEmpresa As Integer, ByVal CodProduto As Integer, ByVal NumPerson As Integer) As Boolean
        'Verifica se ao apagar uma reserva existe alguma reserva concorrente
        'em lista de espera
        Dim ObjReserva As New Repositorio.Reserva
        AtivaPrimeiraReservaFila = False

        ' Only aggregates are selected. Min of Num_rsv picks the head of the queue; for example,
        ' queued numbers 3 and 5 give 3.
        ObjReserva.Aggregate.DataCad_rsv.Function = UAU.DAL.AggregateParameter.Func.Max
        ObjReserva.Aggregate.DataCad_rsv.Alias = "DataCad_rsv"
        ObjReserva.Aggregate.Num_rsv.Function = UAU.DAL.AggregateParameter.Func.Min
        ObjReserva.Aggregate.Num_rsv.Alias = "Num_rsv"

        'Onde empresa, produto, prop e pers são iguais
        'e o status da reserva for igual a FILA DE RESERVAS
        ObjReserva.Where.Empresa_rsv.Value = CodEmpresa
        ObjReserva.Where.NumProd_rsv.Value = CodProduto
        ObjReserva.Where.NumPer_rsv.Value = NumPerson
        ObjReserva.Where.Status_rsv.Value = CInt(EnumStatusReserva.FilaDeReserva)
        ObjReserva.Query.Load()

        ' EOF here means the aggregate returned no row at all.
        If Not ObjReserva.DefaultView.EOF Then
            Dim sb As New Text.StringBuilder
            Dim RsRsv As New Repositorio.Reserva

            ' An aggregate over no matching rows can still return one row whose Num_rsv is NULL.
            ' IsNumeric rejects that value, so an empty queue returns False instead of building an
            ' update.
            If IsNumeric(ObjReserva.DefaultView.Fields("Num_rsv").Value) Then
                sb.Append("UPDATE " & RsRsv.QuerySource)
                ' Data_rsv is reset to the server time so the promoted reservation's validity
                ' period starts now. For example, with Periodo_rsv 60 it runs until an hour after
                ' promotion, so ExpirarReservas does not expire it in the same run.
                sb.Append(" SET Data_rsv = GetDate()")
                sb.Append(",Status_rsv = " & EnumStatusReserva.Ativa)
                sb.Append(" WHERE Empresa_rsv = " & CodEmpresa)
                sb.Append(" AND NumProd_rsv = " & CodProduto)
                sb.Append(" AND NumPer_rsv = " & NumPerson)
                sb.Append(" AND Num_rsv = " & ObjReserva.DefaultView.Fields("Num_rsv").Value)

                RsRsv.ExecuteSql(sb.ToString)

                AtivaPrimeiraReservaFila = True

            End If

        End If

    End Function

    ''' <summary>
    ''' Returns the next Num_rsv for the unit: the highest existing number plus one, or 1 when the
    ''' unit has none. Gaps are not reused; for example, existing numbers 1, 2 and 4 give 5. The
    ''' number is only read, not reserved; GravarReserva inserts it in the same transaction.
    ''' </summary>
    Public Function RetornaUltimoCodReserva(ByVal CodEmpresa As Integer, ByVal CodProduto As Integer, ByVal NumPerson As Integer) As Integer
        'Retorna o maior número da Reserva do produto

        Dim ObjReserva As New Repositorio.Reserva
        Try
            ObjReserva.Aggregate.Num_rsv.Function = UAU.DAL.AggregateParameter.Func.Max
            ObjReserva.Aggregate.Num_rsv.Alias = "ProxNum"
            ObjReserva.Where.Empresa_rsv.Value = CodEmpresa
            ObjReserva.Where.NumProd_rsv.Value = CodProduto
            ObjReserva.Where.NumPer_rsv.Value = NumPerson
            ObjReserva.Query.Load()

            ' With no rows, MAX yields NULL under the ProxNum alias, which is what this branch
            ' detects.
            If ObjReserva.IsColumnNull("ProxNum") Then
                Return 1
            Else
                Return ObjReserva.DefaultView.Fields("ProxNum").Value + 1
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inserts the reservation row exactly as filled in. Numbering and fee linking are done by
    ''' GravarReserva before this call.
    ''' </summary>
    Public Sub InserirReserva(ByVal info As Repositorio.ReservaInfo)
        Dim ObjReserva As New Repositorio.Reserva

        Try

            ObjReserva.Insert(info)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Updates the stored reservation from info as the caller prepared it, including any columns
    ''' set to null.
    ''' </summary>
    Public Sub AlterarReserva(ByVal info As Repositorio.ReservaInfo)
        Dim ObjReserva As New Repositorio.Reserva

        Try

            ObjReserva.Alter(info)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one reservation and its side effects in one transaction. It records a cancelled
    ''' proposal when NumProposta is positive, deletes the linked fee entry, promotes the queue or
    ''' frees the unit, and deletes the reservation's attachments. Any failure rolls all of it back
    ''' and rethrows.
    ''' </summary>
    Public Sub ExcluirReserva(ByVal CodEmpresa As Integer, ByVal Obra As String, ByVal NumProposta As Integer, ByVal CodProd As Integer, ByVal CodPerson As Integer, ByVal CodReserva As Integer, ByVal UsrLogin As String)
        Dim ObjReserva As New Repositorio.Reserva
        Dim ObjGerPropostaVenda As New GerPropostaVenda
        Dim RsReserva As Repositorio.Reserva
        Dim ObjTransaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try

            ObjTransaction.BeginTransaction()

            'Proposta cancelada válida, insere na tabela de propostas canceladas
            If NumProposta > 0 Then
                ' The cancelled-proposal record needs Num_prp from the proposal block, so the
                ' block is read first. The block must exist for the given company, Obra and
                ' proposal.
                Using objRsPropostaBloco As Repositorio.PropostaBloco = ObjGerPropostaVenda.ConsultarPropostaBloco(CodEmpresa, Obra, NumProposta)
                    Dim objPropostaCancelada As New Repositorio.PropostaCanceladaInfo() _
                        With _
                            {.Empresa_ppd = CodEmpresa, _
                             .Obra_ppd = Obra, _
                             .NumProposta_ppd = NumProposta, _
                             .NumPrpBloco_ppd = objRsPropostaBloco.DefaultView.Fields("Num_prp").Value, _
                             .UsrCad_ppd = UsrLogin, _
                             .Obs_ppd = "Exclusão da reserva: " & CodReserva & " do produto: " & CodProd & " personalização: " & CStr(CodPerson), _
                             .DataCad_ppd = Today.Date}
                    ObjGerPropostaVenda.InserirPropostaCancelada(objPropostaCancelada)

                End Using
            End If

            ' The reservation is read before it is deleted, because its fee link and key values
            ' are needed afterwards.
            RsReserva = ConsultarReservas(CodEmpresa, CodProd, CodPerson, CodReserva)

            ' Deletion happens before the remaining-reservations check below, so the deleted
            ' reservation is not counted as still active.
            ExcluirReserva(CodEmpresa, CodProd, CodPerson, CodReserva)

            'Verifica se a reserva excluída tinha uma reserva de taxa associada
            If Not RsReserva.DefaultView.EOF Then

                ' A NULL NumEs_rsv means no fee entry was linked, so nothing more is deleted.
                If IsNumeric(RsReserva.DefaultView.Fields("NumEs_rsv").Value) Then
                    'Tinha uma taxa de reserva associada
                    'Apaga a taxa de reserva
                    ExcluirTaxaReserva(RsReserva.DefaultView.Fields("Empresa_rsv").Value, RsReserva.DefaultView.Fields("Banco_rsv").Value, RsReserva.DefaultView.Fields("Conta_rsv").Value, RsReserva.DefaultView.Fields("NumEs_rsv").Value)
                End If

                Dim dtRsv As New Repositorio.Reserva

                'Ativa a primeira reserva da fila quando não existir mais reserva ativa ou ativa confirmada
                'Ou então altera somente o status da unidade para disponível (Caso ela estiver como reservada e não existir mais reservas para ela)
                If Me.ConsultarReservas(RsReserva.DefaultView.Fields("Empresa_rsv").Value, RsReserva.DefaultView.Fields("NumProd_rsv").Value, RsReserva.DefaultView.Fields("NumPer_rsv").Value, CStr(CInt(EnumStatusReserva.Ativa)) & "," & CStr(CInt(EnumStatusReserva.AtivaConfirmada))).DefaultView.EOF Then
                    If Not Me.AtivaPrimeiraReservaFila(RsReserva.DefaultView.Fields("Empresa_rsv").Value, RsReserva.DefaultView.Fields("NumProd_rsv").Value, RsReserva.DefaultView.Fields("NumPer_rsv").Value) Then
                        Dim ObjGerPersonalizacoes As New GerPersonalizacoes
                        If ObjGerPersonalizacoes.ConsultarStatusUnidade(RsReserva.DefaultView.Fields("Empresa_rsv").Value, RsReserva.DefaultView.Fields("NumProd_rsv").Value, RsReserva.DefaultView.Fields("NumPer_rsv").Value) = GerPersonalizacoes.EnumStatusUnidade.Reservado Then
                            Dim enumStatus As Integer
                            enumStatus = IIf(ObjGerPersonalizacoes.EraUnidadeDacao(RsReserva.DefaultView.Fields("Empresa_rsv").Value, RsReserva.DefaultView.Fields("NumProd_rsv").Value, RsReserva.DefaultView.Fields("NumPer_rsv").Value), GerPersonalizacoes.EnumStatusUnidade.Dacao, GerPersonalizacoes.EnumStatusUnidade.Disponivel)
                            ObjGerPersonalizacoes.AlterarStatusUnidade(enumStatus, RsReserva.DefaultView.Fields("Empresa_rsv").Value, RsReserva.DefaultView.Fields("NumProd_rsv").Value, RsReserva.DefaultView.Fields("NumPer_rsv").Value, UsrLogin, True, GerVenda.EnumMensagemStatusUnidade.ReservaVenda)
                        End If
                    End If
                End If


            End If

            ' Exclui Anexo Reserva
            Dim objGerAnexo As New GerAnexo
            ' Attachments are keyed by text built from the reservation key; for example, product
            ' 12, personalization 3 and reservation 7 give "RESERVA 12-3-7". This step runs
            ' whether or not the reservation row existed.
            objGerAnexo.ExcluirAnexos("RESERVA " & CodProd & "-" & CodPerson & "-" & CodReserva, CodEmpresa, True, Nothing)

            ObjTransaction.CommitTransaction()

        Catch ex As Exception
            ObjTransaction.RollbackTransaction()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one reservation by full key without touching fees, units, the queue or attachments.
    ''' The seven-argument overload wraps this call with those steps.
    ''' </summary>
    Public Sub ExcluirReserva(ByVal CodEmpresa As Integer, ByVal CodProd As Integer, ByVal CodPerson As Integer, ByVal CodReserva As Integer)
        Dim ObjReserva As New Repositorio.Reserva

        ObjReserva.Where.Empresa_rsv.Value = CodEmpresa
        ObjReserva.Where.NumProd_rsv.Value = CodProd
        ObjReserva.Where.NumPer_rsv.Value = CodPerson
        ObjReserva.Where.Num_rsv.Value = CodReserva
        ObjReserva.Query.DeleteFromQuery()

    End Sub

    ''' <summary>
    ''' Inserts the fee entry as given; GravarReserva assigns Num_es before calling.
    ''' </summary>
    Public Sub InserirTaxaReserva(ByVal info As EntSaiEmpAplicInfo)
        Dim ObjTaxaReserva As New Repositorio.EntSaiEmpAplic
        Try
            ObjTaxaReserva.Insert(info)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub AlterarTaxaReserva(ByVal info As Repositorio.EntSaiEmpAplicInfo)
        Dim ObjTaxaReserva As New Repositorio.EntSaiEmpAplic
        Try
            ObjTaxaReserva.Alter(info)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the fee entry matching company, bank, account and number, limited to rows whose
    ''' EntSai_es is 0.
    ''' </summary>
    Public Sub ExcluirTaxaReserva(ByVal CodEmpresa As Integer, ByVal Banco As Integer, ByVal Conta As String, ByVal NumEs As Integer)
        Dim ObjTaxaReserva As New Repositorio.EntSaiEmpAplic
        Try
            ObjTaxaReserva.Where.Empresa_es.Value = CodEmpresa
            ObjTaxaReserva.Where.Banco_es.Value = Banco
            ObjTaxaReserva.Where.Conta_es.Value = Conta
            ObjTaxaReserva.Where.Num_es.Value = NumEs
            ObjTaxaReserva.Where.EntSai_es.Value = 0
            ObjTaxaReserva.Query.DeleteFromQuery()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Processos Agendados"

    ''' <summary>
    ''' Expira as reservas que estão com o prazo vencido e Ativa sem prazo 
    ''' </summary>
    ''' <remarks>
    '''            Se a próxima reserva na fila tentar reservar uma mesma unidade no mesmo instante
    '''            que uma reserva expira, se o solicitante da reserva não efetuar nenhum commit no 
    '''            banco da aplicação, a tentativa de criação da reserva pode falhar, pois no mesmo 
    '''            instante uma outra transaction esta expirando as reservas(que está fechando nesse
    '''            momento).
    '''            Por esse motivo este método não deve ser chamado dentro de uma transaction!
    ''' </remarks>
    Public Sub ExpirarReservas(ByVal UsrLogin As String)
        ' Expires time-limited reservations still in Ativa whose Data_rsv plus Periodo_rsv minutes
        ' has passed. It works in four ordered steps in one transaction: write status history for
        ' the affected units, set those units to Vendido_unid 0, promote the queue head on each
        ' affected unit, and finally mark the reservations Expirou. The order matters: the history
        ' step reads Vendido_unid before it is overwritten, and promotion searches for
        ' reservations still in Ativa, which the last step removes.
        Dim CmdSQL As New Text.StringBuilder
        Dim ObjUnidadePer As New Repositorio.UnidadePer
        Dim ObjReserva As New Repositorio.Reserva
        Dim ObjTrans As TransactionMgr
        Dim ObjGerPersonalizacoes As New GerPersonalizacoes
        Dim RsReservasExpiradas As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim DataHoraAtual As DateTime
        Dim ObjGerPropostaVenda As New GerPropostaVenda
        Dim objGerAnexo As New GerAnexo

        ObjTrans = TransactionMgr.ThreadTransactionMgr

        Try
            ObjTrans.BeginTransaction()

            'Seleciona as reservas ativas que estão com o prazo vencido
            CmdSQL.Append(" SELECT Empresa_rsv, NumProd_rsv, NumPer_rsv, Vendido_unid, Login_rsv")
            CmdSQL.Append(" FROM " & ObjReserva.QuerySource)

            'Joins
            CmdSQL.Append(" INNER JOIN " & ObjUnidadePer.QuerySource)
            CmdSQL.Append("    ON  Empresa_rsv = Empresa_unid")
            CmdSQL.Append("    AND NumProd_rsv = Prod_unid")
            CmdSQL.Append("    AND NumPer_rsv  = NumPer_unid")

            'Where
            CmdSQL.Append(" WHERE (DATEADD(mi, Periodo_rsv , Data_rsv) <  = GetDate())")
            CmdSQL.Append("    AND TempoIndet_rsv = 0 ")
            CmdSQL.Append("    AND Status_rsv     = " & EnumStatusReserva.Ativa)
            CmdSQL.Append("    AND Vendido_unid NOT IN ( 1 , 4 , 5) ")

            ObjReserva.ExecuteSql(CmdSQL.ToString())

            Dim StatusUnidadeDisponivel As GerPersonalizacoes.EnumStatusUnidade = GerPersonalizacoes.EnumStatusUnidade.Disponivel

            'obtem os dados das reservas expiradas
            RsReservasExpiradas = ObjReserva.LoadSqlRecordset(CmdSQL.ToString)
            DataHoraAtual = Now

            'Grava o histórico de alteração de status das unidades que não estavam disponíveis
            While Not RsReservasExpiradas.EOF
                ' History is written only for units not already Disponivel. Each row records
                ' Disponivel as the new status, the reservation's Login_rsv and one local
                ' timestamp shared by the whole run; the reason text is cut to 50 characters.
                If CInt(RsReservasExpiradas.Fields("Vendido_unid").Value) <> StatusUnidadeDisponivel Then
                    Dim infoHistorico As New Repositorio.HistStatusPersonInfo
                    Dim objGerPersonalizacoesHist As New GerPersonalizacoes
                    infoHistorico.NumProd_hst = RsReservasExpiradas.Fields("NumProd_rsv").Value
                    infoHistorico.NumPer_hst = RsReservasExpiradas.Fields("NumPer_rsv").Value
                    infoHistorico.Empresa_hst = RsReservasExpiradas.Fields("Empresa_rsv").Value
                    infoHistorico.DtAlt_hst = DataHoraAtual
                    infoHistorico.Login_hst = RsReservasExpiradas.Fields("Login_rsv").Value
                    infoHistorico.UltStatus_hst = StatusUnidadeDisponivel
                    infoHistorico.Obs_hst = Left(MensagemStatusUnidade.RetornaMotivo(GerVenda.EnumMensagemStatusUnidade.ReservaVenda), 50)
                    objGerPersonalizacoesHist.GravarDadosHitoricoAlteracaoStatusPersonalizacao(infoHistorico)
                End If
                RsReservasExpiradas.MoveNext()
            End While

            'Seta como disponível as unidades que estavam Reservadas e o tempo de reserva expirou
            ObjReserva = New Repositorio.Reserva
            CmdSQL.Clear()
            ' Uses the same join and conditions as the selection above, so the same units are
            ' reset. 0 is the value the validation message in ValidacaoDeNegocioReserva calls
            ' Disponível.
            CmdSQL.Append(" UPDATE " & ObjUnidadePer.QuerySource)
            CmdSQL.Append(" SET Vendido_unid = 0")

            'Joins
            CmdSQL.Append(" FROM " & ObjReserva.QuerySource)
            CmdSQL.Append(" INNER JOIN " & ObjUnidadePer.QuerySource)
            CmdSQL.Append("    ON  Empresa_rsv = Empresa_unid")
            CmdSQL.Append("    AND NumProd_rsv = Prod_unid")
            CmdSQL.Append("    AND NumPer_rsv  = NumPer_unid")

            'Where
            CmdSQL.Append(" WHERE (DATEADD(mi, Periodo_rsv , Data_rsv) <  = GetDate())")
            CmdSQL.Append("    AND TempoIndet_rsv = 0 ")
            CmdSQL.Append("    AND Status_rsv     = " & EnumStatusReserva.Ativa)
            CmdSQL.Append("    AND Vendido_unid NOT IN ( 1 , 4 , 5) ")

            ObjReserva.ExecuteSql(CmdSQL.ToString)

            CmdSQL.Clear()
            ' The server clock sets the cutoff below, so it agrees with the GetDate() comparisons
            ' in the SQL statements rather than with the application clock.
            CmdSQL.Append("SELECT GETDATE() AS DataSevidor")
            RsReservasExpiradas = ObjReserva.LoadSqlRecordset(CmdSQL.ToString)
            DataHoraAtual = RsReservasExpiradas.Fields("DataSevidor").Value

            'Ativação da primeira reserva da fila onde já expirou o tempo da reserva
            ObjReserva = New Repositorio.Reserva
            ' This query has no unit filter, so it covers all companies and products. It finds due
            ' reservations still in Ativa, which is why the final expiry update must come after
            ' it.
            ObjReserva.Query.AddWhereParemeter(UAU.DAL.WhereParameter.Conj.And_, "DATEADD(mi, Periodo_rsv , Data_rsv)", SqlDbType.VarChar, UAU.DAL.WhereParameter.Operand.Menor_ou_Igual_que, DataHoraAtual.ToString("MM/dd/yyyy HH:mm:ss"))
            ObjReserva.Where.TempoIndet_rsv.Value = 0
            ObjReserva.Where.Status_rsv.Value = GerReserva.EnumStatusReserva.Ativa
            ObjReserva.Query.Load()
            While Not ObjReserva.DefaultView.EOF
                ' Promotion makes the queue head Ativa with a fresh Data_rsv, so the expiry update
                ' below leaves it alone. The unit that was set to 0 above is put back to
                ' Reservado.
                If AtivaPrimeiraReservaFila(ObjReserva.DefaultView.Fields("Empresa_rsv").Value, ObjReserva.DefaultView.Fields("NumProd_rsv").Value, ObjReserva.DefaultView.Fields("NumPer_rsv").Value) Then
                    ObjGerPersonalizacoes.AlterarStatusUnidade(GerPersonalizacoes.EnumStatusUnidade.Reservado, ObjReserva.DefaultView.Fields("Empresa_rsv").Value, ObjReserva.DefaultView.Fields("NumProd_rsv").Value, ObjReserva.DefaultView.Fields("NumPer_rsv").Value, UsrLogin, _
                                                                      True, GerVenda.EnumMensagemStatusUnidade.ReservaVenda)
                End If

                ObjReserva.DefaultView.MoveNext()
            End While

            'Expira as reservas ativas com o prazo vencido
            CmdSQL.Clear()

            ObjReserva = New Repositorio.Reserva
            ' The due reservations are marked Expirou last. The ones just promoted from the queue
            ' no longer match, because their period started at promotion.
            CmdSQL.Append("UPDATE " & ObjReserva.QuerySource)
            CmdSQL.Append(" SET Status_rsv = " & GerReserva.EnumStatusReserva.Expirou)
            CmdSQL.Append(" WHERE (DATEADD(mi, Periodo_rsv , Data_rsv) <  = GetDate())")
            CmdSQL.Append(" AND TempoIndet_rsv = 0 ")
            CmdSQL.Append(" AND Status_rsv = " & GerReserva.EnumStatusReserva.Ativa)

            ObjReserva.ExecuteSql(CmdSQL.ToString)

            ObjTrans.CommitTransaction()

            ' Runs after the commit, so its work is not part of the expiry transaction.
            ObjGerPropostaVenda.ExpirouPropostaVenda(UsrLogin)

        Catch ex As Exception
            ObjTrans.RollbackTransaction()
            Throw ex
        End Try
    End Sub
#End Region

#Region "Validações"
    ''' <summary>
    ''' Verifica se o número máximo da reserva ativa para cada vendedor não foi atingidade
    ''' </summary>
    Public Function NumMaxReservaAtivaAtingida(ByRef qtdAtivaVendedor As Integer, ByVal empresa As Integer, ByVal obra As String, ByVal codProd As Integer, ByVal codVendedor As Integer) As Boolean
        ' Returns True when the seller's count of Ativa reservations on the product has reached
        ' the Obra's NumMaxReservaAtiva_obrv, and passes the count back through qtdAtivaVendedor.
        ' The count covers all personalizations of the product, since NumPer_rsv is not filtered.
        ' A missing Obra row or a NULL limit returns False. For example, a limit of 3 with three
        ' active reservations gives True.
        Dim objReserva As New Repositorio.Reserva
        Dim objObraReserva As New Repositorio.ObraReserva
        Dim sSQL As New System.Text.StringBuilder
        Dim rsContAtiva As UAUADODB.Recordset
        Dim rsObra As UAUADODB.Recordset
        Dim NumAtivaOK As Boolean = False
        Try

            'Verifica número de reservas ativas realizadas
            sSQL.Append(" SELECT COUNT(*)  AS qtdAtiva ")
            sSQL.Append(" FROM   ( ")
            sSQL.Append(" SELECT Vendedor_rsv, ")
            sSQL.Append(" DataCad_rsv, ")
            sSQL.Append(" Status_rsv")
            sSQL.Append(" FROM " & objReserva.QuerySource)
            sSQL.Append(" WHERE Empresa_rsv = " & empresa)
            sSQL.Append(" AND NumProd_rsv = " & codProd)
            sSQL.Append(" And Status_rsv   = 1 ")
            sSQL.Append(" ) AS " & objReserva.QuerySource)
            sSQL.Append(" GROUP BY ")
            sSQL.Append("Vendedor_rsv")
            sSQL.Append(" HAVING Vendedor_rsv = " & codVendedor)

            rsContAtiva = objReserva.LoadSqlRecordset(sSQL.ToString)

            If rsContAtiva.RecordCount <> 0 Then
                ' If the row is present but its count is empty, qtdAtivaVendedor keeps the value
                ' the caller passed in.
                If Not String.IsNullOrEmpty(rsContAtiva.Fields("qtdAtiva").Value.ToString) Then
                    qtdAtivaVendedor = Integer.Parse(rsContAtiva.Fields("qtdAtiva").Value)
                End If
            Else
                qtdAtivaVendedor = 0
            End If

            'Verifica havia número máximo de reservas ativas na obra

            sSQL.Clear()

            sSQL.Append(" SELECT NumMaxReservaAtiva_obrv")
            sSQL.Append(" FROM " & objObraReserva.QuerySource)
            sSQL.Append(" WHERE Empresa_obrv = " & empresa)
            ' The Obra code is text, so its quotes are doubled; the company is numeric and is
            ' written directly.
            sSQL.Append(" And Obra_obrv = '" & Replace(obra, "'", "''") & "' ")

            rsObra = objObraReserva.LoadSqlRecordset(sSQL.ToString)

            If rsObra.RecordCount <> 0 Then
                If Not String.IsNullOrEmpty(rsObra.Fields("NumMaxReservaAtiva_obrv").Value.ToString) Then
                    ' The limit counts as reached at equality, so a seller exactly at the limit is
                    ' refused one more reservation.
                    If qtdAtivaVendedor >= Integer.Parse(rsObra.Fields("NumMaxReservaAtiva_obrv").Value) Then
                        NumAtivaOK = True
                    End If
                End If
            End If

            Return NumAtivaOK

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the business rules for saving a reservation and its fee, collecting every failed rule
    ''' as a message in one ResultadoExecucao. Most checks only clear Sucesso and let later checks
    ''' run, so one call can report several problems. Only a unit status other than Disponivel or
    ''' Reservado returns at once, with Continua also False. Some checks change the inputs: without
    ''' a fee, the value and paid flag are cleared, and a queue request on a unit with no active or
    ''' confirmed reservation becomes Ativa.
    ''' </summary>
    Public Function ValidacaoDeNegocioReserva(ByVal reserva As ReservaInfo, ByVal taxa As EntSaiEmpAplicInfo) As ResultadoExecucao
        Dim ResultadoDeExecucao As New ResultadoExecucao
        Dim ObjUnidadePer As New UnidadePer

        Dim ObjGerPersonalizacoes As New GerPersonalizacoes
        Dim rstReservas As DataTable
        Dim ObjGerObras As GerObras = New GerObras
        Dim objGerUsuarios As New GerUsuarios


        Try

            ResultadoDeExecucao.Sucesso = True

            ' The unit is looked up by the reservation's company, product and personalization. Its
            ' Empresa_unid, Prod_unid, NumPer_unid and Obra_unid drive the lookups below.
            ObjUnidadePer = ObjGerPersonalizacoes.ConsultarUnidadePerPorChave(reserva.Empresa_rsv, reserva.NumProd_rsv, reserva.NumPer_rsv)

            If ObjUnidadePer.Vendido_unid <> GerPersonalizacoes.EnumStatusUnidade.Disponivel And ObjUnidadePer.Vendido_unid <> GerPersonalizacoes.EnumStatusUnidade.Reservado Then
                ResultadoDeExecucao.AddMensagem("A reserva só pode ser feita para unidades do tipo 0 - Disponível e 2 - Reservado")
                ResultadoDeExecucao.Continua = False
                ResultadoDeExecucao.Sucesso = False
                Return ResultadoDeExecucao
            End If

            ' A zero period is refused only for time-limited reservations; an open-ended one may
            ' have Periodo_rsv 0.
            If reserva.TempoIndet_rsv = 0 And reserva.Periodo_rsv = 0 Then
                ResultadoDeExecucao.AddMensagem("O período de validade da reserva deve ser pelo menos de 1 minuto.")
                ResultadoDeExecucao.Sucesso = False
            End If

            ' Periodo_rsv is in minutes, and / is floating-point division. For example, 259440
            ' minutes is exactly 4324 hours and passes, while 259441 gives about 4324.02 hours and
            ' fails.
            If reserva.Periodo_rsv / 60 > 4324 Then
                ResultadoDeExecucao.AddMensagem("O campo 'Periodo_rsv'não pode ser maior que 4324 horas!'")
                ResultadoDeExecucao.Sucesso = False
            End If

            ' The length of Login_rsv is checked first; the user lookup runs only for logins of at
            ' most 8 characters.
            If Len(reserva.Login_rsv.ToString) > 8 Then
                ResultadoDeExecucao.AddMensagem("O campo 'Login_rsv' não pode ter mais de 8 caracteres.")
                ResultadoDeExecucao.Sucesso = False
            Else
                If Not objGerUsuarios.VerificarSeUsuarioExiste(reserva.Login_rsv) Then
                    ResultadoDeExecucao.AddMensagem("Foi informado um usuário que não existe no campo 'Login_rsv'.")
                    ResultadoDeExecucao.Sucesso = False
                End If
            End If

            'Se o lançamento da reserva gera taxa
            If reserva.GeraTaxaReserva_rsv Then

                ' A reservation that generates a fee must have a nonzero fee value.
                If reserva.ValReserva_rsv = 0 Then
                    ResultadoDeExecucao.AddMensagem("O valor da taxa de reserva deverá ser maior que zero.")
                    ResultadoDeExecucao.Sucesso = False
                End If

                ' ValReserva_rsv must not exceed the bound parsed from this text at run time.
                If reserva.ValReserva_rsv > Double.Parse("999999999999,99") Then
                    ResultadoDeExecucao.AddMensagem("O valor da taxa de reserva não poderá ser maior que o valor máximo permitido pela base de dados.")
                    ResultadoDeExecucao.Sucesso = False
                End If

                ' For a paid fee, the closing check on the fee's Data_es must succeed. A failing
                ' result adds a message that includes the entry date.
                If reserva.ReservaPaga_rsv AndAlso Not New GerFechamFiscal().FechouCaixaContabil(taxa.Data_es, 0, taxa.Empresa_es, taxa.Data_es, 0, 0, "", True).Sucesso Then
                    ResultadoDeExecucao.AddMensagem("Já foi realizado o fechamento do caixa contábil do período de lançamento do pagamento. Dt. Lançamento:" + taxa.Data_es.ToString())
                    ResultadoDeExecucao.Sucesso = False
                End If

            Else
                ' Without a fee, the reservation's value and paid flag are reset. Setting taxa to
                ' Nothing changes only this local parameter, not the caller's reference.
                reserva.ValReserva_rsv = 0
                reserva.ReservaPaga_rsv = Nothing
                taxa = Nothing
            End If

            Select Case reserva.Status_rsv
                Case EnumStatusReserva.Ativa
                    'Exige que não haja nenhuma outra reserva com o status "Ativa", "Ativa confirmada ", "Fila",
                    If reserva.Num_rsv = 0 Then
                        ' A new Ativa reservation requires that no other Ativa or AtivaConfirmada
                        ' reservation exists on the unit, and the seller must be under the Obra's
                        ' limit of active reservations.
                        rstReservas = MetodosGerais.RetornaDataSet(ConsultarDadosControleReserva(ObjUnidadePer.Empresa_unid, ObjUnidadePer.Prod_unid, ObjUnidadePer.NumPer_unid, CStr(CInt(EnumStatusReserva.Ativa)) & "," & CStr(CInt(EnumStatusReserva.AtivaConfirmada))).DefaultView, "Reserva").Tables(0)
                        If rstReservas.Rows.Count > 0 Then
                            ResultadoDeExecucao.AddMensagem("Não é possível inserir uma reserva com status 1 - Ativa, pois já existe uma reserva ativa confirmada ou ativa para essa personalização desse produto!")
                            ResultadoDeExecucao.Sucesso = False
                        End If
                        Dim qtdReservaAtiva As Integer = 0

                        If Me.NumMaxReservaAtivaAtingida(qtdReservaAtiva, reserva.Empresa_rsv, ObjUnidadePer.Obra_unid, ObjUnidadePer.Prod_unid, reserva.Vendedor_rsv) Then
                            ResultadoDeExecucao.AddMensagem("Você já realizou " & qtdReservaAtiva & " reserva(s) ativa(s) em seu nome, não será possível reservar a unidade " & ObjUnidadePer.NumPer_unid)
                            ResultadoDeExecucao.Sucesso = False
                        End If
                    End If

                Case EnumStatusReserva.AtivaConfirmada
                    'Exige que não haja nenhuma outra reserva com o status "Ativa confirmada " ou "Fila",
                    If reserva.Num_rsv = 0 Then
                        ' A new AtivaConfirmada reservation is refused only when another
                        ' AtivaConfirmada exists. An existing Ativa one does not block it, and
                        ' GravarReserva later cancels the queue.
                        rstReservas = MetodosGerais.RetornaDataSet(ConsultarDadosControleReserva(ObjUnidadePer.Empresa_unid, ObjUnidadePer.Prod_unid, ObjUnidadePer.NumPer_unid, CStr(CInt(EnumStatusReserva.AtivaConfirmada))).DefaultView, "Reserva").Tables(0)
                        If rstReservas.Rows.Count > 0 Then
                            ResultadoDeExecucao.AddMensagem("Não é possível inserir uma reserva Ativa confirmada, pois já existe uma reserva ativa confirmada para essa personalização desse produto!")
                            ResultadoDeExecucao.Sucesso = False
                        End If
                    End If

                Case EnumStatusReserva.FilaDeReserva
                    'Exige que não haja nenhuma outra reserva com o status "Ativa confirmada", "Fila" mas não com "Ativa"

                    rstReservas = MetodosGerais.RetornaDataSet(ConsultarDadosControleReserva(ObjUnidadePer.Empresa_unid, ObjUnidadePer.Prod_unid, ObjUnidadePer.NumPer_unid, CStr(CInt(EnumStatusReserva.Ativa)) & "," & CStr(CInt(EnumStatusReserva.AtivaConfirmada))).DefaultView, "Reserva").Tables(0)
                    If rstReservas.Rows.Count > 0 Then
                        'se  existe uma reserva ativa 
                        If rstReservas.Select("Status_rsv = " & CInt(EnumStatusReserva.AtivaConfirmada)).Length > 0 Then
                            ResultadoDeExecucao.AddMensagem("Não é possível inserir uma reserva na fila, pois já existe uma reserva ativa confirmada para essa personalização desse produto!")
                            ResultadoDeExecucao.Sucesso = False
                        Else
                            'Passa informação No parametro referente ao campo DataConfir_rsv
                            If Not reserva.IsColumnNull(reserva.ColumnNames.DataConfir_rsv) Then
                                ResultadoDeExecucao.AddMensagem("Não é possível inserir uma reserva na fila, como reserva confirmada!")
                                ResultadoDeExecucao.Sucesso = False
                            End If
                        End If
                    Else
                        ' The changed status is what the Obra checks below see, so a request
                        ' converted here skips the check on whether the Obra accepts queued
                        ' reservations.
                        reserva.Status_rsv = EnumStatusReserva.Ativa
                    End If

                Case EnumStatusReserva.Cancelado
                    'Não há necessidade de validação, pois nenhuma outra reserva pode esta com o status cancelada (4)
            End Select
            'Todos os status tem que passar aqui
            If reserva.Num_rsv = 0 Then
                ' For new reservations, the Obra settings decide two more rules. Rows(0) requires
                ' the unit's Obra to be found.
                Using rstObra As DataTable = MetodosGerais.RetornaDataSet(ObjGerObras.ConsultarObraChave(ObjUnidadePer.Empresa_unid, ObjUnidadePer.Obra_unid).DefaultView, "Obras").Tables(0)
                    Dim rowObra As DataRow = rstObra.Rows(0)
                    If reserva.Status_rsv = GerReserva.EnumStatusReserva.FilaDeReserva Then
                        ' An empty FilaDeReserva_obrv is treated the same as False: the Obra does
                        ' not accept queued reservations.
                        If Not String.IsNullOrEmpty(rowObra.Item("FilaDeReserva_obrv").ToString()) Then
                            If Not rowObra.Item("FilaDeReserva_obrv") Then
                                ResultadoDeExecucao.AddMensagem("A obra da reserva não trabalha com fila de reserva!")
                                ResultadoDeExecucao.Sucesso = False
                            End If
                        Else
                            ResultadoDeExecucao.AddMensagem("A obra da reserva não trabalha com fila de reserva!")
                            ResultadoDeExecucao.Sucesso = False
                        End If
                    End If

                    ' When NumReservaConsec_obrv is set to a positive N, it limits how many
                    ' reservations in a row one seller can make on the unit.
                    If Not String.IsNullOrEmpty(rowObra.Item("NumReservaConsec_obrv").ToString()) Then
                        If rowObra.Item("NumReservaConsec_obrv") > 0 Then
                            Dim rstUltimasReservas As DataTable = MetodosGerais.RetornaDataSet(ConsultarUltimasReservas(ObjUnidadePer.Empresa_unid, ObjUnidadePer.Prod_unid, ObjUnidadePer.NumPer_unid,
                                                                         CInt(rowObra.Item("NumReservaConsec_obrv"))).DefaultView).Tables(0)
                            If rstUltimasReservas.Rows.Count > 0 Then
                                Dim usuario As Integer = -1
                                Dim contConsec As Integer = 1
                                ' Walks the newest-first list and counts how many leading rows
                                ' share the newest row's seller, stopping at the first different
                                ' seller. The first row is counted by the initial value of 1.
                                For Each UltimaReserva As DataRow In rstUltimasReservas.Rows
                                    If usuario = -1 Then
                                        usuario = UltimaReserva.Item("Vendedor_rsv")
                                    ElseIf UltimaReserva.Item("Vendedor_rsv") = usuario Then
                                        contConsec = contConsec + 1
                                    Else
                                        Exit For
                                    End If
                                Next
                                ' The request is refused when the run reaches N, belongs to the
                                ' requesting seller, and the newest reservation is younger than
                                ' TempoNovaReserva_obrv minutes. For example, with N of 3, the
                                ' three newest reservations by seller 10, the newest 30 minutes
                                ' old and a 120-minute wait, 90 minutes remain, shown as 1 horas
                                ' 30 minutos.
                                If contConsec >= rowObra.Item("NumReservaConsec_obrv") And usuario = reserva.Vendedor_rsv _
                                    AndAlso DateDiff(DateInterval.Minute, CDate(rstUltimasReservas.Rows(0).Item("DataCad_rsv")), Now) < rowObra.Item("TempoNovaReserva_obrv") Then
                                    ResultadoDeExecucao.AddMensagem("Você já realizou " & contConsec & " reservas consecutivas, para poder realizar uma nova reserva você deve esperar " _
                                                & Int((rowObra.Item("TempoNovaReserva_obrv") - DateDiff(DateInterval.Minute, CDate(rstUltimasReservas.Rows(0).Item("DataCad_rsv")), Now)) / 60) & " horas " _
                                                & (rowObra.Item("TempoNovaReserva_obrv") - DateDiff(DateInterval.Minute, CDate(rstUltimasReservas.Rows(0).Item("DataCad_rsv")), Now)) Mod 60 & " minutos, ou até que outro vendedor faça uma reserva.")
                                    ResultadoDeExecucao.Sucesso = False
                                End If
                            End If
                        End If
                    End If

                End Using
            End If

            ' For an existing reservation, the stored row must exist, and any status change must
            ' follow the allowed transitions.
            If reserva.Num_rsv > 0 Then
                Dim IncReserva As New Repositorio.Reserva()
                IncReserva.LoadByPrimaryKey(reserva.Empresa_rsv, reserva.NumPer_rsv, reserva.NumProd_rsv, reserva.Num_rsv)
                If IncReserva.RowCount = 0 Then
                    ResultadoDeExecucao.AddMensagem(String.Format("Número da reserva {0} informada no parâmetro 'Num_rsv' não existe.", reserva.Num_rsv))
                    ResultadoDeExecucao.Sucesso = False
                End If
                ' Transition rules run only while Sucesso is still True, so a missing stored row,
                ' or any earlier failed check, skips them.
                If ResultadoDeExecucao.Sucesso Then
                    If Not IncReserva.Status_rsv = reserva.Status_rsv Then
                        ' Allowed changes are Ativa to AtivaConfirmada or Cancelado, and
                        ' FilaDeReserva or AtivaConfirmada to Cancelado only; no change is allowed
                        ' from Expirou, Vendida or Cancelado. A stored status without a case, such
                        ' as Pendente or Paga, places no restriction, and an unchanged status
                        ' skips the check.
                        Select Case IncReserva.Status_rsv
                            Case EnumStatusReserva.Ativa
                                If Not (reserva.Status_rsv = EnumStatusReserva.AtivaConfirmada OrElse reserva.Status_rsv = EnumStatusReserva.Cancelado) Then
                                    ResultadoDeExecucao.Sucesso = False
                                End If
                            Case EnumStatusReserva.FilaDeReserva,
                                 EnumStatusReserva.AtivaConfirmada
                                If Not reserva.Status_rsv = EnumStatusReserva.Cancelado Then
                                    ResultadoDeExecucao.Sucesso = False
                                End If
                            Case EnumStatusReserva.Expirou, EnumStatusReserva.Vendida, EnumStatusReserva.Cancelado
                                ResultadoDeExecucao.Sucesso = False
                        End Select
                        If Not ResultadoDeExecucao.Sucesso Then
                            ResultadoDeExecucao.AddMensagem(String.Format("O status da reserva é [{0}] não pode ser alterada para [{1}].",
                                                                          RetornaDescricaoStatusMensagem(IncReserva.Status_rsv),
                                                                          RetornaDescricaoStatusMensagem(reserva.Status_rsv)))
                        End If
                    End If
                End If
            End If

            ' The unit is read again after all other checks and the status rule is repeated, so
            ' the result reflects the unit as read at the end of validation as well as at the
            ' start.
            ObjUnidadePer = ObjGerPersonalizacoes.ConsultarUnidadePerPorChave(reserva.Empresa_rsv, reserva.NumProd_rsv, reserva.NumPer_rsv)

            If ObjUnidadePer.Vendido_unid <> GerPersonalizacoes.EnumStatusUnidade.Disponivel And ObjUnidadePer.Vendido_unid <> GerPersonalizacoes.EnumStatusUnidade.Reservado Then
                ResultadoDeExecucao.AddMensagem("A reserva só pode ser feita para unidades do tipo 0 - Disponível e 2 - Reservado")
                ResultadoDeExecucao.Continua = False
                ResultadoDeExecucao.Sucesso = False
                Return ResultadoDeExecucao
            End If


            Return ResultadoDeExecucao
        Catch
            Throw
        End Try


    End Function


    ''' <summary>
    ''' Turns a status into the "number - label" text used in validation messages. Statuses without
    ''' a case, such as Pendente and Paga, return an empty string.
    ''' </summary>
    Public Function RetornaDescricaoStatusMensagem(ByVal statusReserva As EnumStatusReserva) As String
        Try

            Select Case statusReserva
                Case EnumStatusReserva.Ativa
                    RetornaDescricaoStatusMensagem = "1 - Aviva"
                Case EnumStatusReserva.Vendida
                    RetornaDescricaoStatusMensagem = "2 - Vendida"
                Case EnumStatusReserva.Expirou
                    RetornaDescricaoStatusMensagem = "3 - Expirou"
                Case EnumStatusReserva.Cancelado
                    RetornaDescricaoStatusMensagem = "4 - Cancelado"
                Case EnumStatusReserva.AtivaConfirmada
                    RetornaDescricaoStatusMensagem = "5 - Ativa confirmada"
                Case EnumStatusReserva.FilaDeReserva
                    RetornaDescricaoStatusMensagem = "6 - Fila"
                Case Else
                    RetornaDescricaoStatusMensagem = ""
            End Select
        Catch
            Throw
        End Try
    End Function
#End Region

End Class
