' Static builders that return SQL text for the stock-requisition option lists of one company and
' construction site; callers execute the text themselves. The private constructor keeps the class
' from being instantiated. Values are placed into the text with String.Format. The site code has
' its single quotes doubled and Nothing treated as an empty string. The company is an Integer, so
' it needs no escaping.
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Requisicoes.Queries.Shared

Namespace IntegracaoMobileAPI.RequisicaoEstoque.Queries
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ConfigsEstoque

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Lists each distinct product and personalization number of the site, with the product
        ''' description from PrdSrv, ordered by product and then number.
        ''' </summary>
        Public Shared Function PersonalizacaoPorEmpresaObra(empresa As Integer, obra As String) As String
            Dim selectOrders As String = String.Format("
                        SELECT DISTINCT Prod_unid    AS CodigoProduto,
                               NumPer_unid           AS Codigo,
                               PrdSrv.Descricao_psc  AS Descricao,
                               Identificador_unid    AS Identificador
                        FROM   UnidadePer
                               INNER JOIN PrdSrv
                                    ON  PrdSrv.NumProd_psc = UnidadePer.Prod_unid
                        WHERE  Empresa_unid = {0}
                               AND Obra_unid = '{1}'
                        ORDER BY
                               Prod_unid,
                               NumPer_unid", empresa, If(obra, "").Replace("'", "''"))

            Return selectOrders
        End Function

        ''' <summary>
        ''' Passes company and site as one "empresa|obra" token to fn_ListEmpObr, whose Empresa and
        ''' Obra columns filter LocalInsumo. For example, company 3 and site O'1 give '3|O''1'. Only
        ''' locations with AtInat_LocArm = 0 are returned, once each.
        ''' </summary>
        Public Shared Function LocalizacaoPorEmpresaObra(empresa As Integer, obra As String) As String
            Dim selectOrders As String = String.Format("
                        SELECT DISTINCT CodLocArm_Locins  AS Codigo,
                               Descricao_LocArm           AS Descricao
                        FROM   LocalInsumo
                               INNER JOIN LocalArmazenamento
                                    ON  CodLocArm_Locins = Cod_LocArm
                               INNER JOIN (
                                        SELECT *
                                        FROM   fn_ListEmpObr('{0}|{1}', ',')
                                    ) EmpObr
                                    ON  Empresa_LocIns = EmpObr.Empresa
                                    AND Obra_LocIns = EmpObr.Obra
                        WHERE  AtInat_LocArm = 0", empresa, If(obra, "").Replace("'", "''"))

            Return selectOrders
        End Function

    End Class
End Namespace
