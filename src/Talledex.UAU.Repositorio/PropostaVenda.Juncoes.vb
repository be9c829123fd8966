''' <summary>
''' The tables the business components join PropostaVenda with: __Table is the name Joins.Add
''' takes, JoinAliases the alias the join is then found by (the joined table's name).
''' </summary>
Partial Public Class PropostaVenda

    Public Const __Prospect As String = JoinAliases.Prospect
    Public Const __Pessoas As String = JoinAliases.Pessoas
    Public Const __Finalidade As String = JoinAliases.Finalidade
    Public Const __Divulgacao As String = JoinAliases.Divulgacao
    Public Const __Empresas As String = JoinAliases.Empresas
    Public Const __CodigoServicoFiscal As String = JoinAliases.CodigoServicoFiscal
    Public Const __TabNBS As String = JoinAliases.TabNBS

    <System.Runtime.InteropServices.ComVisible(False)>
    Public NotInheritable Class JoinAliases
        Public Const Prospect As String = "Prospect"
        Public Const Pessoas As String = "Pessoas"
        Public Const Finalidade As String = "Finalidade"
        Public Const Divulgacao As String = "Divulgacao"
        Public Const Empresas As String = "Empresas"
        Public Const CodigoServicoFiscal As String = "CodigoServicoFiscal"
        Public Const TabNBS As String = "TabNBS"
    End Class

End Class
