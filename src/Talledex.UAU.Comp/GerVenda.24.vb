' Runs one SQL query that returns the UnidadePer rows for a given company, obra, product and
' NumPer, plus two derived columns, Metragem and Quartos. CampoPer records, per company and
' product, which of the generic C1_Unid to C45_Unid columns holds each figure. The query looks
' that column name up, and a CASE then reads the value from it.
Imports System.Linq
Imports UAU.Comp.Core.Contratos.Models
Imports UAU.Repositorio
Imports UAU.Interfaces.Infra
Imports UAU.Comp.Vendas.Utils
Imports UAU.Comp.Internacional
Imports UAU.Utils.Extensions


Partial Public Class GerVenda

    ''' <summary>
    ''' Each argument narrows the WHERE clause, and the integers are concatenated as text, so
    ''' empresa 3 becomes "Empresa_unid = 3".
    ''' </summary>
    Public Function ConsultarPersonContrato(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal numPer As Integer) As UAU.DAL.UAUrecordset
        Dim UnidadeRep As New UAU.Repositorio.UnidadePer
        Dim rst As New UAU.DAL.UAUrecordset
        Dim SQL As New System.Text.StringBuilder
        Try
            SQL.Append(" Select Empresa_Unid, Obra_Unid, Prod_Unid, NumPer_Unid, Identificador_Unid, ")
            ' The CASE turns the column name in Campo_Metragem into that column's value, so
            ' 'C7_Unid' yields C7_Unid. A name outside C1_Unid to C45_Unid, or no CampoPer match,
            ' gives NULL.
            SQL.Append(" Case Campo_Metragem ")
            SQL.Append(" WHEN 'C1_Unid' THEN C1_Unid WHEN 'C2_Unid' THEN C2_Unid WHEN 'C3_Unid' THEN C3_Unid WHEN 'C4_Unid' THEN C4_Unid WHEN 'C5_Unid' THEN C5_Unid ")
            SQL.Append(" WHEN 'C6_Unid' THEN C6_Unid WHEN 'C7_Unid' THEN C7_Unid WHEN 'C8_Unid' THEN C8_Unid WHEN 'C9_Unid' THEN C9_Unid WHEN 'C10_Unid' THEN C10_Unid ")
            SQL.Append(" WHEN 'C11_Unid' THEN C11_Unid WHEN 'C12_Unid' THEN C12_Unid WHEN 'C13_Unid' THEN C13_Unid WHEN 'C14_Unid' THEN C14_Unid WHEN 'C15_Unid' THEN C15_Unid ")
            SQL.Append(" WHEN 'C16_Unid' THEN C16_Unid WHEN 'C17_Unid' THEN C17_Unid WHEN 'C18_Unid' THEN C18_Unid WHEN 'C19_Unid' THEN C19_Unid WHEN 'C20_Unid' THEN C20_Unid ")
            SQL.Append(" WHEN 'C21_Unid' THEN C21_Unid WHEN 'C22_Unid' THEN C22_Unid WHEN 'C23_Unid' THEN C23_Unid WHEN 'C24_Unid' THEN C24_Unid WHEN 'C25_Unid' THEN C25_Unid ")
            SQL.Append("  WHEN 'C26_Unid' THEN C26_Unid WHEN 'C27_Unid' THEN C27_Unid WHEN 'C28_Unid' THEN C28_Unid WHEN 'C29_Unid' THEN C29_Unid WHEN 'C30_Unid' THEN C30_Unid ")
            SQL.Append(" WHEN 'C31_Unid' THEN C31_Unid WHEN 'C32_Unid' THEN C32_Unid WHEN 'C33_Unid' THEN C33_Unid WHEN 'C34_Unid' THEN C34_Unid WHEN 'C35_Unid' THEN C35_Unid ")
            SQL.Append(" WHEN 'C36_Unid' THEN C36_Unid WHEN 'C37_Unid' THEN C37_Unid WHEN 'C38_Unid' THEN C38_Unid WHEN 'C39_Unid' THEN C39_Unid WHEN 'C40_Unid' THEN C40_Unid ")
            SQL.Append(" WHEN 'C41_Unid' THEN C41_Unid WHEN 'C42_Unid' THEN C42_Unid WHEN 'C43_Unid' THEN C43_Unid WHEN 'C44_Unid' THEN C44_Unid WHEN 'C45_Unid' THEN C45_Unid ")
            SQL.Append(" End [Metragem], ")
            ' This is the same mapping, driven by Campo_Quartos, so Quartos is NULL under the same
            ' conditions as Metragem.
            SQL.Append(" Case Campo_Quartos ")
            SQL.Append(" WHEN 'C1_Unid' THEN C1_Unid WHEN 'C2_Unid' THEN C2_Unid WHEN 'C3_Unid' THEN C3_Unid WHEN 'C4_Unid' THEN C4_Unid WHEN 'C5_Unid' THEN C5_Unid ")
            SQL.Append(" WHEN 'C6_Unid' THEN C6_Unid WHEN 'C7_Unid' THEN C7_Unid WHEN 'C8_Unid' THEN C8_Unid WHEN 'C9_Unid' THEN C9_Unid WHEN 'C10_Unid' THEN C10_Unid ")
            SQL.Append(" WHEN 'C11_Unid' THEN C11_Unid WHEN 'C12_Unid' THEN C12_Unid WHEN 'C13_Unid' THEN C13_Unid WHEN 'C14_Unid' THEN C14_Unid WHEN 'C15_Unid' THEN C15_Unid ")
            SQL.Append(" WHEN 'C16_Unid' THEN C16_Unid WHEN 'C17_Unid' THEN C17_Unid WHEN 'C18_Unid' THEN C18_Unid WHEN 'C19_Unid' THEN C19_Unid WHEN 'C20_Unid' THEN C20_Unid ")
            SQL.Append(" WHEN 'C21_Unid' THEN C21_Unid WHEN 'C22_Unid' THEN C22_Unid WHEN 'C23_Unid' THEN C23_Unid WHEN 'C24_Unid' THEN C24_Unid WHEN 'C25_Unid' THEN C25_Unid ")
            SQL.Append(" WHEN 'C26_Unid' THEN C26_Unid WHEN 'C27_Unid' THEN C27_Unid WHEN 'C28_Unid' THEN C28_Unid WHEN 'C29_Unid' THEN C29_Unid WHEN 'C30_Unid' THEN C30_Unid ")
            SQL.Append(" WHEN 'C31_Unid' THEN C31_Unid WHEN 'C32_Unid' THEN C32_Unid WHEN 'C33_Unid' THEN C33_Unid WHEN 'C34_Unid' THEN C34_Unid WHEN 'C35_Unid' THEN C35_Unid ")
            SQL.Append(" WHEN 'C36_Unid' THEN C36_Unid WHEN 'C37_Unid' THEN C37_Unid WHEN 'C38_Unid' THEN C38_Unid WHEN 'C39_Unid' THEN C39_Unid WHEN 'C40_Unid' THEN C40_Unid ")
            SQL.Append(" WHEN 'C41_Unid' THEN C41_Unid WHEN 'C42_Unid' THEN C42_Unid WHEN 'C43_Unid' THEN C43_Unid WHEN 'C44_Unid' THEN C44_Unid WHEN 'C45_Unid' THEN C45_Unid ")
            SQL.Append(" End [Quartos] ")
            SQL.Append(" From UnidadePer ")
            ' Left joins keep the unit row even when no CampoPer description matches. If several
            ' CampoPer rows match one company and product, the unit row repeats once per match.
            ' With no wildcards, LIKE compares the description as plain text.
            SQL.Append(" Left Join( SELECT Empresa_CPer, NumProd_CPer, Campo_CPer [Campo_Metragem] FROM   CampoPer WHERE  Desc_CPer Like 'Area Privativa' ) [Metragem] ")
            SQL.Append(" On  Empresa_Unid = Empresa_CPer And Prod_Unid = NumProd_CPer ")
            ' This lookup renames its key columns so that its join condition does not clash with
            ' Empresa_CPer and NumProd_CPer from the Metragem subquery.
            SQL.Append(" Left Join( Select Empresa_CPer [Empresa_Quartos], NumProd_CPer [NumProd_Quartos], Campo_CPer [Campo_Quartos] FROM   CampoPer WHERE Desc_CPer Like 'Quartos' ) [Quartos] ")
            SQL.Append(" On  Empresa_Unid = Empresa_Quartos And Prod_Unid = NumProd_Quartos ")
            SQL.Append(" WHERE  Empresa_unid = " & empresa & " ")
            ' Doubling single quotes keeps obra inside the string literal, so D'Ouro is sent as
            ' 'D''Ouro'.
            SQL.Append(" And Obra_unid =  '" & Replace(obra, "'", "''") & "' ")
            SQL.Append(" And Prod_Unid = " & produto & " ")
            SQL.Append(" And NumPer_Unid = " & numPer & " ")
            ' The repository's recordset replaces the empty one created above.
            rst = UnidadeRep.LoadSqlRecordset(SQL.ToString)

        Catch ex As Exception
            ' Any failure while building or running the query goes to the caller, so the Return is
            ' reached only after a successful load.
            Throw ex
        End Try
        Return rst
    End Function

End Class
