' Holds one record's values as auto-implemented public properties with no validation or behaviour.
' The nullable members can be left as Nothing, while Empresa_plt, Prod_plt, Contrato_plt, Id_plt,
' RateioCRD_plt and Integrado_plt read as zero or False when never set.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Planejamento
    Public Class ServicoPlanejamento

        Public Property Empresa_plt As Short
        Public Property Obra_plt As String

        Public Property Item_plt As String
        Public Property Serv_plt As String
        Public Property Prod_plt As Integer
        Public Property Contrato_plt As Integer

        Public Property Id_plt As Integer
        Public Property Descr_plt As String

        Public Property CodGrupo_plt As String
        ''' <summary>
        ''' As a nullable Byte it holds 0 to 255 or Nothing.
        ''' </summary>
        Public Property G1g2_plt As Byte?
        Public Property DataIni_plt As Date?
        Public Property DataFim_plt As Date?
        Public Property ProdEq_plt As Decimal?

        Public Property Custo_plt As String
        Public Property Anexos_plt As Byte?

        Public Property Qtde_plt As Decimal?
        Public Property Unid_plt As String

        ''' <summary>
        ''' RateioCRD_plt is a plain Boolean and cannot tell "unset" from False, unlike
        ''' ValidarCusto_plt below.
        ''' </summary>
        Public Property RateioCRD_plt As Boolean
        Public Property ValidarCusto_plt As Boolean?
        Public Property TipoControle_plt As Byte?

        Public Property Integrado_plt As Boolean
        Public Property CodExternoInteg_plt As String

    End Class

End Namespace
