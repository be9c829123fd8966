' Describes the fixed-width layout of the PRD record as six LayoutRegistro fields built in the
' constructor. Each field gets its number, name, description text, a length equal to its end
' column minus its start column plus one, its start and end columns, and its type. The fields sit
' back to back from column 1 to column 116. The record reports level 2 and type PRD through
' IRegistroBase.
Imports Talledex.UAU.Comp

Public Class RegPRD
    Implements IRegistroBase

    Public Sub New()
        Nivel = 2
        TipoReg = "PRD"
        Tipo = New LayoutRegistro(1, "Tipo", "Texto fixo contendo 'PRD'.", True, 3, 0, 1, 3, LayoutRegistro.TipoCampo.Alfanumerico)
        ' Codi starts right after Tipo's column 3, so columns 4 to 33 give 33 - 4 + 1 = 30, which
        ' is the length passed.
        Codi = New LayoutRegistro(2, "Codi", "Código do produto ou serviço da forma como é armazenada no sistema do estabelecimento. Não pode haver reutilização de código.", True, 30, 0, 4, 33, LayoutRegistro.TipoCampo.Alfanumerico)
        Desc = New LayoutRegistro(3, "Desc", "Descrição do produto ou serviço.", True, 60, 0, 34, 93, LayoutRegistro.TipoCampo.Numerico)
        Unid = New LayoutRegistro(4, "Unid", "Unidade do produto, vide tabela 20.", True, 2, 0, 94, 95, LayoutRegistro.TipoCampo.Alfanumerico)
        TpPr = New LayoutRegistro(5, "TpPr", "Tipo do produto/serviço: 1 - Mercadoria, 2 - Serviço com incidência de ICMS, 3 - Serviço sem incidência de ICMS", True, 1, 0, 96, 96, LayoutRegistro.TipoCampo.Numerico)
        NCM = New LayoutRegistro(6, "NCM", "Codificação da Nomenclatura Comum do Mercosul. Este campo é obrigatório para todos os estabelecimentos que recolhem IPI, ficando opcional para os demais estabelecimentos.", True, 20, 0, 97, 116, LayoutRegistro.TipoCampo.Alfanumerico)
    End Sub

    Public Property Nivel As Integer Implements IRegistroBase.Nivel
    Public Property TipoReg As String Implements IRegistroBase.TipoReg

    Public Property Tipo As LayoutRegistro
    Public Property Codi As LayoutRegistro
    Public Property Desc As LayoutRegistro
    Public Property Unid As LayoutRegistro
    Public Property TpPr As LayoutRegistro
    Public Property NCM As LayoutRegistro
End Class
