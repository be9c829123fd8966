' Builds and runs SQL Server queries over purchase processes (Dados_Proc) and their parcels
' (Parc_Proc). They find purchase orders that have more than one qualifying process, list the
' processes of one order with their totals, split chosen processes into totals per due date, and
' look up processes of type 4 linked through ProcVinc together with their parcels. Each Montar
' function only returns SQL text, and its Consultar partner loads that text into a new
' Repositorio.Dados_Proc through loadDefaultView. Text arguments placed into SQL have single
' quotes doubled, and comma-separated number lists are rebuilt by ListaNumerica from parsed
' integers. Every Try block only rethrows.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class GerAcompEntrega

    ''' <summary>
    ''' Returns the SQL for one row per company, obra, purchase order and NumCot_Proc. An order is
    ''' listed only when at least two of its processes qualify. For example, order 300 whose
    ''' processes 10 and 11 both pass the parcel tests gives a count of 2, so the test 1 &lt; 2
    ''' keeps it; with only process 10 qualifying it is dropped. Both arguments are optional, and
    ''' leaving them empty removes the matching restriction.
    ''' </summary>
    Public Function MontarConsultaOCParaReagruparProcessos(Optional ByVal empresasObras As String = "", Optional ByVal usuario As String = "") As String
        Dim sql As StringBuilder
        sql = New StringBuilder

        Try
            ' DISTINCT merges the several processes of one order into a single row. Because
            ' NumCot_Proc is among the selected columns, processes of the same order with
            ' different NumCot_Proc values still produce separate rows. The INNER JOINs to
            ' Pessoas, Empresas and Obras drop processes whose supplier, company or obra row is
            ' missing.
            sql.AppendFormat("SELECT *  {0} " &
                             " FROM (  {0} " &
                             "        SELECT DISTINCT Empresa_Proc, Dados_Proc.Obra_Proc, OrdemCompra_Proc, Desc_emp, Descr_obr, NumCot_Proc {0} " &
                             "          FROM Dados_Proc  {0} " &
                             "         INNER JOIN Pessoas  ON Dados_Proc.CodForn_Proc = Pessoas.cod_pes {0} " &
                             "         INNER JOIN Empresas ON Codigo_emp  = Dados_Proc.Empresa_proc     {0} " &
                             "         INNER JOIN Obras    ON Empresa_obr = Dados_Proc.Empresa_proc AND cod_obr = Dados_Proc.Obra_Proc {0}", Environment.NewLine)

            ' Only runs when a company/obra list is given. It keeps processes whose company and
            ' obra appear in the rows returned by Fn_ListEmpObr for that list with ',' as the
            ' separator. Quotes are doubled so the list stays inside its SQL string literal.
            If Not empresasObras = String.Empty Then
                sql.AppendFormat("          INNER JOIN (SELECT * FROM Fn_ListEmpObr('{0}', ',') ) AS EmpObr {1} " &
                                                  "                         ON Empresa_Proc = EmpObr.Empresa {1} " &
                                                  "                        AND Obra_Proc    = EmpObr.Obra {1}", Replace(empresasObras, "'", "''"), Environment.NewLine)
            End If

            ' Trim is called on usuario, so it must not be Nothing; the "" default avoids that. A
            ' non-blank user limits the result to obras linked to that user in ObrUsr, with quotes
            ' in the name doubled.
            If (usuario.Trim <> "") Then

                ' Here {0} is the escaped user and {1} the line break, which is the reverse of the
                ' order used in the other format strings.
                sql.AppendFormat(" INNER JOIN ObrUsr As ObrUsr        {1}    ON Empresa_Proc  = ObrUsr.Emp_uo {1}   AND Obra_Proc     = ObrUsr.Obr_uo {1}   AND ObrUsr.Usr_uo = '{0}' ", Replace(usuario, "'", "''"), Environment.NewLine)

            End If

            ' A process qualifies when its TipoDoc_Proc is 0, 2, 10, 11 or 26 and it has a parcel
            ' with null or empty Conf_Proc and StatusParc_proc other than 2. In addition, no
            ' parcel of that same process may carry Q, V or D anywhere in Conf_Proc. The count
            ' subquery then applies the same type list to the other processes of the same company,
            ' obra and order. For those processes a parcel passes when its Conf_Proc is null,
            ' empty or lacks at least one of the letters Q, V and D.
            sql.AppendFormat("          WHERE (   Dados_Proc.TipoDoc_Proc = 0   {0}" &
                             "                  OR Dados_Proc.TipoDoc_Proc = 2   {0}" &
                             "                  OR Dados_Proc.TipoDoc_Proc = 10  {0}" &
                             "                  OR Dados_Proc.TipoDoc_Proc = 11  {0}" &
                             "                  OR Dados_Proc.TipoDoc_Proc = 26) {0}" &
                             "              AND EXISTS ( SELECT Empresa_proc     {0}" &
                             "                             FROM Parc_Proc        {0}" &
                             "                            WHERE Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc {0}" &
                             "                              AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc   {0}" &
                             "                              AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc {0}" &
                             "                              AND (Parc_Proc.Conf_Proc IS NULL OR Parc_Proc.Conf_Proc = '') {0}" &
                             "                              AND NOT EXISTS (SELECT Parc_Proc.Empresa_proc {0}" &
                             "                                                FROM PARC_PROC PCP          {0}" &
                             "                                               WHERE PCP.Empresa_proc = Parc_Proc.Empresa_proc {0}" &
                             "                                                 AND PCP.Num_Proc     = Parc_Proc.Num_Proc     {0}" &
                             "                                                 AND PCP.Obra_Proc    = Parc_Proc.Obra_Proc    {0}" &
                             "                                                 AND (   PCP.Conf_Proc LIKE '%Q%'    {0}" &
                             "                                                      OR PCP.Conf_Proc LIKE '%V%'    {0}" &
                             "                                                      OR PCP.Conf_Proc LIKE '%D%' )) {0}" &
                             "                              AND Parc_Proc.StatusParc_proc <> 2) {0}" &
                             "                              AND 1 < (SELECT count(Empresa_Proc) {0}" &
                             "                                         FROM Dados_Proc dp{0}" &
                             "                                        WHERE dp.Empresa_proc = Dados_Proc.Empresa_proc         {0}" &
                             "                                          AND dp.Obra_Proc    = Dados_Proc.Obra_Proc            {0}" &
                             "                                          AND dp.OrdemCompra_Proc = Dados_Proc.OrdemCompra_Proc {0}" &
                             "                                          AND (   dp.TipoDoc_Proc = 0   {0}" &
                             "                                               OR dp.TipoDoc_Proc = 2   {0}" &
                             "                                               OR dp.TipoDoc_Proc = 10  {0}" &
                             "                                               OR dp.TipoDoc_Proc = 11  {0}" &
                             "                                               OR dp.TipoDoc_Proc = 26) {0}" &
                             "                                          AND EXISTS (SELECT pp.Empresa_proc {0}" &
                             "                                                        FROM Parc_Proc pp    {0}" &
                             "                                                       WHERE dp.Empresa_proc = pp.Empresa_proc {0}" &
                             "                                                         AND dp.Num_Proc     = pp.Num_Proc     {0}" &
                             "                                                         AND dp.Obra_Proc    = pp.Obra_Proc    {0}" &
                             "                                                         AND (   NOT pp.Conf_Proc LIKE '%Q%'   {0}" &
                             "                                                              OR NOT pp.Conf_Proc LIKE '%V%'   {0}" &
                             "                                                              OR NOT pp.Conf_Proc LIKE '%D%'   {0}" &
                             "                                                              OR pp.Conf_Proc IS NULL          {0}" &
                             "                                                              OR pp.Conf_Proc = '' )           {0}" &
                             "                                                         AND NOT EXISTS (SELECT PCP.Empresa_proc    {0}" &
                             "                                                                           FROM PARC_PROC PCP       {0}" &
                             "                                                                          WHERE PCP.Empresa_proc = pp.Empresa_proc {0}" &
                             "                                                                            AND PCP.Num_Proc     = pp.Num_Proc     {0}" &
                             "                                                                            AND PCP.Obra_Proc    = pp.Obra_Proc    {0}" &
                             "                                                                            AND (   PCP.Conf_Proc LIKE '%Q%'       {0}" &
                             "                                                                                 OR PCP.Conf_Proc LIKE '%V%'       {0}" &
                             "                                                                                 OR PCP.Conf_Proc LIKE '%D%' ))    {0}" &
                             "                                                         AND pp.StatusParc_proc <> 2) )) as tabela                 {0} ", Environment.NewLine)

            Return sql.ToString

        Catch ex As Exception
            ' Throw with no argument rethrows the caught exception with its original stack trace,
            ' so callers see the failure exactly as raised.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the order query with the same optional filters and loads its rows into a new
    ''' Dados_Proc. Callers read the returned object's default view.
    ''' </summary>
    Public Function ConsultarOCParaReagruparProcessos(Optional ByVal empresasObras As String = "", Optional ByVal usuario As String = "") As Repositorio.Dados_Proc
        Dim retorno As New Repositorio.Dados_Proc

        Try
            retorno.loadDefaultView(MontarConsultaOCParaReagruparProcessos(empresasObras, usuario))
            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads three tolerance percentages for one item: how far quantity may exceed, how far price
    ''' may exceed, and how far price may drop. The result is a recordset with zero or one row per
    ''' matching code.
    ''' </summary>
    Public Function ConsultarPercentualToleranciaEntregaItem(codItem As String, tipoItem As Byte) As UAUADODB.Recordset
        Dim ObjDP As New Repositorio.Dados_Proc
        Dim dc As New SqlClientEntity

        Try
            ' Only 0 selects InsumosGeral; every other tipoItem value reads Composicoes. Both
            ' branches alias their columns to PorcQtdeExcedida, PorcPrecoExcedido and
            ' PorcPrecoReduzido, so callers read the same field names whichever table answered.
            If tipoItem = 0 Then
                Return dc.LoadSqlRecordset((String.Format("SELECT PorcTolEntrega_ins AS PorcQtdeExcedida, PorcTotPrecoUnit_ins AS PorcPrecoExcedido, PorcTotPrecoUnitReducao_ins AS PorcPrecoReduzido
                                                 FROM InsumosGeral
                                                WHERE Cod_ins = '{0}' ", Replace(codItem, "'", "''"))))
            Else
                Return dc.LoadSqlRecordset((String.Format("SELECT PorcTolEntrega_comp AS PorcQtdeExcedida, PorcTotPrecoUnit_comp AS PorcPrecoExcedido, PorcTotPrecoUnitReducao_comp AS PorcPrecoReduzido
                                                 FROM Composicoes
                                                WHERE Cod_comp = '{0}' ", Replace(codItem, "'", "''"))))
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the SQL listing the processes that pass the same qualifying tests used by the order
    ''' query, with supplier, company and obra names and parcel totals. Passing 0, "" or 0 leaves
    ''' out the company, obra or order filter respectively.
    ''' </summary>
    Public Function MontarConsultaProcessosParaReagrupar(Optional empresa As Integer = 0,
                                                         Optional obra As String = "",
                                                         Optional ordemCompra As Integer = 0) As String
        Dim sql As StringBuilder
        sql = New StringBuilder

        Try
            ' The outer SELECT adds Fornecedor as the supplier code and name joined by " - ", for
            ' example "152 - Name". It also exposes SubTotal a second time under the name
            ' ValorParc_proc.
            sql.AppendFormat("SELECT *, cast(CodForn_Proc AS varchar) + ' - ' + Nome_Pes AS Fornecedor, SubTotal as ValorParc_proc  {0} " &
                             " FROM (  {0} " &
                             "        SELECT Dados_Proc.Num_Proc, Dados_Proc.Obra_Proc, Dados_Proc.CodForn_Proc, Dados_Proc.User_Proc, {0} " &
                             "               Dados_Proc.Data_Proc,Dados_Proc.TipoDoc_Proc, Dados_Proc.NumCot_Proc, Dados_Proc.IntExt_Proc,  {0} " &
                             "               Dados_Proc.CodMed_Proc,Dados_Proc.Contrato_Proc, Dados_Proc.OrdemCompra_Proc,Dados_Proc.Empresa_Proc, Anexos_proc, {0} " &
                             "               COALESCE(Pessoas.nome_pes,'Fornecedor inexistente') AS Nome_pes, {0} " &
                             "               (SELECT Venda_Vpv {0} " &
                             "                  FROM VincProcVend {0} " &
                             "                 WHERE Dados_Proc.Empresa_proc = VincProcVend.EmpresaProc_Vpv {0} " &
                             "                   AND Dados_Proc.Num_Proc = VincProcVend.Proc_Vpv {0} " &
                             "                   AND Dados_Proc.Obra_Proc = VincProcVend.ObraProc_Vpv  ) AS VendaTransFinac, {0} " &
                             "               Parc_Proc.Myval, {0} " &
                             "               CAST(Parc_Proc.Desconto AS NUMERIC(18,2)) Desconto, {0} " &
                             "               CAST(Parc_Proc.Acrescimo AS NUMERIC(18,2)) Acrescimo, {0} " &
                             "               Parc_Proc.SubTotal, descr_obr, Desc_Emp, docFiscal_proc {0} " &
                             "          FROM Dados_Proc  {0} " &
                             "         OUTER APPLY (SELECT SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.descParc_Proc) Myval,  {0} " &
                             "                             SUM(Parc_Proc.descParc_Proc) AS Desconto, {0} " &
                             "                             SUM(Parc_Proc.AcrescParc_Proc) AS Acrescimo, {0} " &
                             "                             SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc) SubTotal,    {0} " &
                             "                             MAX(docFiscal_proc) docFiscal_proc     {0} " &
                             "                        FROM Parc_Proc {0} " &
                             "                       WHERE Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc      {0} " &
                             "                         AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc              {0} " &
                             "                         AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc) Parc_Proc {0} " &
                             "         INNER JOIN Pessoas  ON Dados_Proc.CodForn_Proc = Pessoas.cod_pes {0} " &
                             "         INNER JOIN Empresas ON Codigo_emp  = Dados_Proc.Empresa_proc     {0} " &
                             "         INNER JOIN Obras    ON Empresa_obr = Dados_Proc.Empresa_proc AND cod_obr = Dados_Proc.Obra_Proc {0}", Environment.NewLine)

            ' Company and order number are written into the SQL as plain integers. The obra text
            ' has its quotes doubled before it is wrapped in quotes.
            If (empresa <> 0) Then
                sql.AppendFormat(" WHERE Dados_Proc.Empresa_proc     = {0} {1}", empresa, Environment.NewLine)
            End If

            If (obra <> String.Empty) Then
                sql.AppendFormat("   AND Dados_Proc.Obra_Proc        = '{0}' {1}", Replace(obra, "'", "''"), Environment.NewLine)
            End If

            If (ordemCompra <> 0) Then
                sql.AppendFormat("   AND Dados_Proc.OrdemCompra_Proc = {0} {1}", ordemCompra, Environment.NewLine)
            End If

            ' This block is the same text as the qualifying tests of the order query. As a result,
            ' the processes listed here for an order are the ones that made that order appear in
            ' the order list.
            sql.AppendFormat("       AND (   Dados_Proc.TipoDoc_Proc = 0   {0}" &
                             "               OR Dados_Proc.TipoDoc_Proc = 2   {0}" &
                             "               OR Dados_Proc.TipoDoc_Proc = 10  {0}" &
                             "               OR Dados_Proc.TipoDoc_Proc = 11  {0}" &
                             "               OR Dados_Proc.TipoDoc_Proc = 26) {0}" &
                             "        AND EXISTS ( SELECT Empresa_proc     {0}" &
                             "                       FROM Parc_Proc        {0}" &
                             "                      WHERE Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc {0}" &
                             "                        AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc   {0}" &
                             "                        AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc {0}" &
                             "                        AND (Parc_Proc.Conf_Proc IS NULL OR Parc_Proc.Conf_Proc = '') {0}" &
                             "                        AND NOT EXISTS (SELECT Parc_Proc.Empresa_proc {0}" &
                             "                                          FROM PARC_PROC PCP          {0}" &
                             "                                         WHERE PCP.Empresa_proc = Parc_Proc.Empresa_proc {0}" &
                             "                                           AND PCP.Num_Proc     = Parc_Proc.Num_Proc     {0}" &
                             "                                           AND PCP.Obra_Proc    = Parc_Proc.Obra_Proc    {0}" &
                             "                                           AND (   PCP.Conf_Proc LIKE '%Q%'    {0}" &
                             "                                                OR PCP.Conf_Proc LIKE '%V%'    {0}" &
                             "                                                OR PCP.Conf_Proc LIKE '%D%' )) {0}" &
                             "                        AND Parc_Proc.StatusParc_proc <> 2) {0}" &
                             "                        AND 1 < (SELECT count(Empresa_Proc) {0}" &
                             "                                   FROM Dados_Proc dp{0}" &
                             "                                  WHERE dp.Empresa_proc = Dados_Proc.Empresa_proc         {0}" &
                             "                                    AND dp.Obra_Proc    = Dados_Proc.Obra_Proc            {0}" &
                             "                                    AND dp.OrdemCompra_Proc = Dados_Proc.OrdemCompra_Proc {0}" &
                             "                                    AND (   dp.TipoDoc_Proc = 0   {0}" &
                             "                                         OR dp.TipoDoc_Proc = 2   {0}" &
                             "                                         OR dp.TipoDoc_Proc = 10  {0}" &
                             "                                         OR dp.TipoDoc_Proc = 11  {0}" &
                             "                                         OR dp.TipoDoc_Proc = 26) {0}" &
                             "                                    AND EXISTS (SELECT pp.Empresa_proc {0}" &
                             "                                                  FROM Parc_Proc pp    {0}" &
                             "                                                 WHERE dp.Empresa_proc = pp.Empresa_proc {0}" &
                             "                                                   AND dp.Num_Proc     = pp.Num_Proc     {0}" &
                             "                                                   AND dp.Obra_Proc    = pp.Obra_Proc    {0}" &
                             "                                                   AND (   NOT pp.Conf_Proc LIKE '%Q%'   {0}" &
                             "                                                        OR NOT pp.Conf_Proc LIKE '%V%'   {0}" &
                             "                                                        OR NOT pp.Conf_Proc LIKE '%D%'   {0}" &
                             "                                                        OR pp.Conf_Proc IS NULL          {0}" &
                             "                                                        OR pp.Conf_Proc = '' )           {0}" &
                             "                                                   AND NOT EXISTS (SELECT PCP.Empresa_proc    {0}" &
                             "                                                                     FROM PARC_PROC PCP       {0}" &
                             "                                                                    WHERE PCP.Empresa_proc = pp.Empresa_proc {0}" &
                             "                                                                      AND PCP.Num_Proc     = pp.Num_Proc     {0}" &
                             "                                                                      AND PCP.Obra_Proc    = pp.Obra_Proc    {0}" &
                             "                                                                      AND (   PCP.Conf_Proc LIKE '%Q%'       {0}" &
                             "                                                                           OR PCP.Conf_Proc LIKE '%V%'       {0}" &
                             "                                                                           OR PCP.Conf_Proc LIKE '%D%' ))    {0}" &
                             "                                                   AND pp.StatusParc_proc <> 2) )) as tabela                 {0} ", Environment.NewLine)

            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Here company and obra are required, while the order number stays optional. The built SQL is
    ''' loaded into a new Dados_Proc.
    ''' </summary>
    Public Function ConsultarProcessosParaReagrupar(empresa As Integer,
                                                    obra As String,
                                                    Optional ordemCompra As Integer = 0) As Repositorio.Dados_Proc
        Dim retorno As New Repositorio.Dados_Proc

        Try
            retorno.loadDefaultView(MontarConsultaProcessosParaReagrupar(empresa, obra, ordemCompra))
            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns net parcel value per due date for the listed processes of one company, obra and
    ''' order, restricted by the same qualifying tests. None of the four filters is optional here,
    ''' so 0 or "" are searched literally.
    ''' </summary>
    Public Function ConsultarProcessosParaReagruparTotalMes(empresa As Integer, obra As String,
                                                    ordemCompra As Integer, listaProcessos As String) As Repositorio.Dados_Proc
        Dim retorno As New Repositorio.Dados_Proc
        Dim sql As New StringBuilder

        Try
            ' Because the OUTER APPLY groups by DtVencParc_Proc, a process yields one row per due
            ' date. For example, parcels of 100 and 50 due the same day and 30 due later give two
            ' rows, 150 and 30. Each sum is value plus additions minus discounts.
            sql.AppendFormat("SELECT *  {0} " &
                             " FROM (  {0} " &
                             "        SELECT Parc_Proc.Valor_Liquido, DtVencParc_Proc {0} " &
                             "          FROM Dados_Proc  {0} " &
                             "         OUTER APPLY (SELECT SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.descParc_Proc) Valor_Liquido, DtVencParc_Proc {0} " &
                             "                        FROM Parc_Proc {0} " &
                             "                       WHERE Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc      {0} " &
                             "                         AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc              {0} " &
                             "                         AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc GROUP BY DtVencParc_Proc ) Parc_Proc {0}", Environment.NewLine)

            sql.AppendFormat(" WHERE Dados_Proc.Empresa_proc     = {0} {1}", empresa, Environment.NewLine)
            sql.AppendFormat("   AND Dados_Proc.Obra_Proc        = '{0}' {1}", Replace(obra, "'", "''"), Environment.NewLine)
            sql.AppendFormat("   AND Dados_Proc.OrdemCompra_Proc = {0} {1}", ordemCompra, Environment.NewLine)
            ' listaProcessos such as "12, 15" becomes "12,15" through ListaNumerica, so only
            ' parsed integers reach the IN list. An empty list or a non-numeric item throws
            ' FormatException before any query runs.
            sql.AppendFormat("   AND Dados_Proc.Num_Proc        in ({0}) {1}", ListaNumerica(listaProcessos), Environment.NewLine)

            sql.AppendFormat("       AND (   Dados_Proc.TipoDoc_Proc = 0   {0}" &
                             "               OR Dados_Proc.TipoDoc_Proc = 2   {0}" &
                             "               OR Dados_Proc.TipoDoc_Proc = 10  {0}" &
                             "               OR Dados_Proc.TipoDoc_Proc = 11  {0}" &
                             "               OR Dados_Proc.TipoDoc_Proc = 26) {0}" &
                             "        AND EXISTS ( SELECT Empresa_proc     {0}" &
                             "                       FROM Parc_Proc        {0}" &
                             "                      WHERE Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc {0}" &
                             "                        AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc   {0}" &
                             "                        AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc {0}" &
                             "                        AND (Parc_Proc.Conf_Proc IS NULL OR Parc_Proc.Conf_Proc = '') {0}" &
                             "                        AND NOT EXISTS (SELECT Parc_Proc.Empresa_proc {0}" &
                             "                                          FROM PARC_PROC PCP          {0}" &
                             "                                         WHERE PCP.Empresa_proc = Parc_Proc.Empresa_proc {0}" &
                             "                                           AND PCP.Num_Proc     = Parc_Proc.Num_Proc     {0}" &
                             "                                           AND PCP.Obra_Proc    = Parc_Proc.Obra_Proc    {0}" &
                             "                                           AND (   PCP.Conf_Proc LIKE '%Q%'    {0}" &
                             "                                                OR PCP.Conf_Proc LIKE '%V%'    {0}" &
                             "                                                OR PCP.Conf_Proc LIKE '%D%' )) {0}" &
                             "                        AND Parc_Proc.StatusParc_proc <> 2) {0}" &
                             "                        AND 1 < (SELECT count(Empresa_Proc) {0}" &
                             "                                   FROM Dados_Proc dp{0}" &
                             "                                  WHERE dp.Empresa_proc = Dados_Proc.Empresa_proc         {0}" &
                             "                                    AND dp.Obra_Proc    = Dados_Proc.Obra_Proc            {0}" &
                             "                                    AND dp.OrdemCompra_Proc = Dados_Proc.OrdemCompra_Proc {0}" &
                             "                                    AND (   dp.TipoDoc_Proc = 0   {0}" &
                             "                                         OR dp.TipoDoc_Proc = 2   {0}" &
                             "                                         OR dp.TipoDoc_Proc = 10  {0}" &
                             "                                         OR dp.TipoDoc_Proc = 11  {0}" &
                             "                                         OR dp.TipoDoc_Proc = 26) {0}" &
                             "                                    AND EXISTS (SELECT pp.Empresa_proc {0}" &
                             "                                                  FROM Parc_Proc pp    {0}" &
                             "                                                 WHERE dp.Empresa_proc = pp.Empresa_proc {0}" &
                             "                                                   AND dp.Num_Proc     = pp.Num_Proc     {0}" &
                             "                                                   AND dp.Obra_Proc    = pp.Obra_Proc    {0}" &
                             "                                                   AND (   NOT pp.Conf_Proc LIKE '%Q%'   {0}" &
                             "                                                        OR NOT pp.Conf_Proc LIKE '%V%'   {0}" &
                             "                                                        OR NOT pp.Conf_Proc LIKE '%D%'   {0}" &
                             "                                                        OR pp.Conf_Proc IS NULL          {0}" &
                             "                                                        OR pp.Conf_Proc = '' )           {0}" &
                             "                                                   AND NOT EXISTS (SELECT PCP.Empresa_proc    {0}" &
                             "                                                                     FROM PARC_PROC PCP       {0}" &
                             "                                                                    WHERE PCP.Empresa_proc = pp.Empresa_proc {0}" &
                             "                                                                      AND PCP.Num_Proc     = pp.Num_Proc     {0}" &
                             "                                                                      AND PCP.Obra_Proc    = pp.Obra_Proc    {0}" &
                             "                                                                      AND (   PCP.Conf_Proc LIKE '%Q%'       {0}" &
                             "                                                                           OR PCP.Conf_Proc LIKE '%V%'       {0}" &
                             "                                                                           OR PCP.Conf_Proc LIKE '%D%' ))    {0}" &
                             "                                                   AND pp.StatusParc_proc <> 2) )) as tabela                 {0} ", Environment.NewLine)

            retorno.loadDefaultView(sql.ToString)
            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads type 4 processes linked through ProcVinc to any of the given processes for one company
    ''' and obra. It also returns their numbers through strProcessos as a comma list that can be
    ''' passed on as the processos argument of ConsultarParcProcFretePorProcessoPai.
    ''' </summary>
    Public Function ConsultarDadosProcFretePorProcessoPai(empresa As Integer, obra As String, processos As String,
                                                          Optional ByRef strProcessos As String = "") As Repositorio.Dados_Proc
        Try
            Dim retorno As New Repositorio.Dados_Proc

            With retorno
                ' The join matches each Dados_Proc row to ProcVinc on company, obra and
                ' NumProcVinc_PrVinc. The loaded rows are therefore the linked processes, while
                ' NumProc_PrVinc names the process they are linked from.
                .Joins.Add("ProcVinc")
                .Joins("ProcVinc").Empresa_proc.JoinColumn = "Empresa_PrVinc"
                .Joins("ProcVinc").Obra_Proc.JoinColumn = "Obra_PrVinc"
                .Joins("ProcVinc").Num_Proc.JoinColumn = "NumProcVinc_PrVinc"

                ' The fixed filters are the company, the obra and TipoDoc_Proc 4 on the linked
                ' process itself.
                .Where.Empresa_proc.Value = empresa
                .Where.Obra_Proc.Value = obra
                .Where.TipoDoc_Proc.Value = 4

                ' The processos text is handed to the DAL as a VarChar IN parameter on
                ' NumProc_PrVinc rather than being placed into SQL text here.
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_,
                                         "NumProc_PrVinc",
                                         SqlDbType.VarChar,
                                         DAL.WhereParameter.Operand.IN_,
                                          processos)

                .Query.Load("AND")

                ' Each loaded row appends its Num_Proc and a comma to whatever strProcessos
                ' already holds. Because the parameter is ByRef, the caller receives the result.
                Do While Not retorno.DefaultView.EOF
                    strProcessos = strProcessos & retorno.Num_Proc & ","

                    retorno.DefaultView.MoveNext()
                Loop

                ' Removing the last character drops the trailing comma, so 12 and 15 give "12,15".
                ' MoveFirst rewinds the view, because the loop above left it at EOF and the caller
                ' reads from the first row.
                If strProcessos <> "" Then
                    strProcessos = strProcessos.Remove(strProcessos.Length - 1, 1)
                    retorno.DefaultView.MoveFirst()
                End If

            End With

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every Parc_Proc row of one company and obra whose Num_Proc is in processos. This is
    ''' typically the list produced by ConsultarDadosProcFretePorProcessoPai.
    ''' </summary>
    Public Function ConsultarParcProcFretePorProcessoPai(empresa As Integer, obra As String, processos As String) As Repositorio.Parc_Proc

        Try
            Dim retorno As New Repositorio.Parc_Proc

            With retorno
                .Where.Empresa_proc.Value = empresa
                .Where.Obra_Proc.Value = obra

                ' As in the linked-process query, the list goes to the DAL as a VarChar IN
                ' parameter, here on Num_Proc.
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_,
                                         "Num_Proc",
                                         SqlDbType.VarChar,
                                         DAL.WhereParameter.Operand.IN_,
                                          processos)

                .Query.Load("AND")

                Return retorno

            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns, per linked type 4 process, its company, obra and order together with the highest
    ''' parcel status. The result is loaded into a Parc_Proc object.
    ''' </summary>
    Public Function ConsultarDadosParcelaFretePorProcCotacao(empresa As Short, obra As String, processosCotacao As String) As Repositorio.Parc_Proc
        Try
            Dim stringBuilder As New StringBuilder
            Dim lObj_Proc_Frete As New Repositorio.Parc_Proc

            ' For each ProcVinc row of the company, obra and quoted processes, CROSS APPLY gathers
            ' the linked process's open parcels from Parc_Proc and its paid entries from
            ' ContasPagas. Paid entries carry a fixed status of 2. MAX per process then gives the
            ' highest status among these rows, so a process with a paid entry reports at least 2.
            ' UNION ALL keeps duplicate rows, which does not change a MAX.
            stringBuilder.Append(String.Format(" SELECT MAX(StatusParc_proc) AS StatusParc_proc, Num_Proc, Empresa_proc, Obra_Proc , OrdemCompra_Proc                                
                            FROM(SELECT TabParc.*
	                               FROM ProcVinc	
	                        CROSS APPLY(SELECT PARC_PROC.StatusParc_proc, Parc_Proc.Num_Proc, Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc, OrdemCompra_Proc
                                          FROM Parc_Proc
                                    INNER JOIN Dados_Proc AS dp
                                            ON dp.Empresa_proc = Parc_Proc.Empresa_proc
                                           AND dp.Obra_Proc = Parc_Proc.Obra_Proc
                                           AND dp.Num_Proc = Parc_Proc.Num_Proc
                                         WHERE Parc_Proc.Empresa_proc = ProcVinc.Empresa_PrVinc
                                           AND Parc_Proc.Obra_Proc = ProcVinc.Obra_PrVinc
                                           AND Parc_Proc.Num_Proc = ProcVinc.NumProcVinc_PrVinc
                                           AND dp.TipoDoc_Proc = 4   
                                        UNION ALL
                                        SELECT 2 AS StatusParc_proc, NumProc_Pag, Empresa_pag, ObraProc_Pag, OrdemCompra_Pag
                                          FROM ContasPagas
                                         WHERE Empresa_pag = ProcVinc.Empresa_PrVinc
                                           AND ObraProc_Pag = ProcVinc.Obra_PrVinc
                                           AND NumProc_Pag = ProcVinc.NumProcVinc_PrVinc
                                           AND TipoProc_Pag = 4) AS TabParc    
	                                     WHERE Empresa_PrVinc = {0}
	                                       AND ProcVinc.Obra_PrVinc = '{1}'
	                                       AND NumProc_PrVinc IN ({2})) AS tabela    
                                           GROUP BY  Num_Proc, Empresa_proc, Obra_Proc, OrdemCompra_Proc", empresa, Replace(obra, "'", "''"), ListaNumerica(processosCotacao)))

            lObj_Proc_Frete.loadDefaultView(stringBuilder.ToString)

            Return lObj_Proc_Frete

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when VwDesembolso holds at least one row for the company, obra and process. The
    ''' LEFT JOINs to Insumos and PlanTotal never remove rows, and GROUP BY yields at least one
    ''' group whenever any row exists. The result therefore depends only on that existence.
    ''' </summary>
    Public Function EhProcessoFreteServicoComVinculo(empresa As Short, obra As String, processo As Integer) As Boolean
        Dim db As New SqlClientEntity
        Try
            Return db.LoadSqlRecordset((String.Format("SELECT null
                                 FROM VwDesembolso
                                 LEFT JOIN Insumos ON Empresa_des = Empresa_ins
                                 AND Obra_des = Obra_ins
                                 AND InsumoPL_des = Cod_ins
                                 LEFT JOIN PlanTotal ON Empresa_des = Empresa_plt
                                 AND Obra_des = Obra_plt
                                 AND ItemPL_des = Item_plt
                                 AND ContratoPL_des = Contrato_plt
                                 AND ProdutoPL_des = Prod_plt
                                 AND CompPL_des = Serv_plt
                                 WHERE Empresa_des = {0}
                                     AND Obra_des= '{1}'
                                     AND NumProc_des = {2}
                                 GROUP BY InsumoPL_des,
                                          CompPL_des,
                                          ProdutoPL_des,
                                          ContratoPL_des,
                                          PLMes_des,
                                          ItemPL_des,
                                          Descr_ins,
                                          Descr_plt,
                                          DescProdPl_Des,
                                          DescContPl_Des", empresa, Replace(obra, "'", "''"), processo))).RecordCount > 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns a comma-separated list into a comma-joined list of integers written in invariant
    ''' culture. For example, " 12, 7 ,30" becomes "12,7,30". Spaces around items are ignored. An
    ''' empty string, an empty item such as the one after a trailing comma, or any non-numeric item
    ''' makes Long.Parse throw FormatException. Values beyond the Long range throw
    ''' OverflowException.
    ''' </summary>
    Private Shared Function ListaNumerica(lista As String) As String
        Dim itens As New List(Of String)
        ' Splitting an empty string still yields one empty item, so an empty list always fails
        ' here rather than producing an empty IN ().
        For Each item As String In lista.Split(","c)
            itens.Add(Long.Parse(item.Trim(), CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", itens)
    End Function

End Class
