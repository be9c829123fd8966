' Defines the "GNR" record, one payment entry of 18 fields at level 2. The constructor builds each
' field's LayoutRegistro in ordinal order and assigns it to a matching property. The fields cover
' the collecting bank, the dates and period, five money amounts and a final 30-column text field.
' Nivel and TipoReg implement IRegistroBase.
Imports Talledex.UAU.Comp

Public Class RegGNR
    Implements IRegistroBase
    Public Sub New()
        ' GNR shares level 2 with RegFIM.
        Me.Nivel = 2
        Me.TipoReg = "GNR"
        Tipo = New LayoutRegistro(1, "Tipo", "Texto fixo contendo 'GNR'.", True, 3, 0, 1, 3, LayoutRegistro.TipoCampo.Alfanumerico)
        ' A single column holds the flag: "E" when the payment goes to Ceará, "S" for another
        ' state.
        ES = New LayoutRegistro(2, "ES", "Se recolhimento em favor do Estado do Ceará, preencher com 'E'. Se em favor de outros Estados, preencher com 'S'.", True, 1, 0, 4, 4, LayoutRegistro.TipoCampo.Alfanumerico)
        ' Built with the flag False and 20 columns wide, from 5 to 24.
        IeDe = New LayoutRegistro(3, "IeDe", "Inscrição Estadual na unidade da Federação destinatária do estabelecimento substituto tributário.", False, 20, 0, 5, 24, LayoutRegistro.TipoCampo.Alfanumerico)
        UfOr = New LayoutRegistro(4, "UfOr", "Unidade da Federação de origem", True, 2, 0, 25, 26, LayoutRegistro.TipoCampo.Alfanumerico)
        Banc = New LayoutRegistro(5, "Banc", "Número do banco arrecadador", True, 4, 0, 27, 30, LayoutRegistro.TipoCampo.Numerico)
        Agen = New LayoutRegistro(6, "Agen", "Número da agência arrecadadora", True, 5, 0, 31, 35, LayoutRegistro.TipoCampo.Alfanumerico)
        Digi = New LayoutRegistro(7, "Digi", "Número do dígito da agência.", False, 1, 0, 36, 37, LayoutRegistro.TipoCampo.Alfanumerico)
        Aute = New LayoutRegistro(8, "Aute", "Número da autenticação mecânica do banco.", True, 20, 0, 38, 57, LayoutRegistro.TipoCampo.Alfanumerico)
        DRec = New LayoutRegistro(9, "DRec", "Data do recolhimento. Informar no formato AAAAMMDD.", True, 8, 0, 58, 65, LayoutRegistro.TipoCampo.Data)
        ' The revenue code is numeric and 6 wide, filling columns 66 to 71.
        CodR = New LayoutRegistro(10, "CodR", "Código da receita,vide tabela 19", True, 6, 0, 66, 71, LayoutRegistro.TipoCampo.Numerico)
        Venc = New LayoutRegistro(11, "Venc", "Data do vencimento. Informar no formato AAAAMMDD.", True, 8, 0, 72, 79, LayoutRegistro.TipoCampo.Data)
        ' The reference period is 6 digits, a year then a month (AAAAMM). It sits in columns 80 to
        ' 85.
        Refe = New LayoutRegistro(12, "Refe", "Período de referência no formato 'AAAAMM'.", True, 6, 0, 80, 85, LayoutRegistro.TipoCampo.Numerico)
        ' Value fields are 13 wide with 2 decimals. Principal, update, interest, fine and total
        ' sit back to back: 5 × 13 = 65 columns, from 86 up to 86 + 65 - 1 = 150.
        VrPr = New LayoutRegistro(13, "VrPr", "Valor principal", True, 13, 2, 86, 98, LayoutRegistro.TipoCampo.Numerico)
        Atua = New LayoutRegistro(14, "Atua", "Valor da atualização monetária.", True, 13, 2, 99, 111, LayoutRegistro.TipoCampo.Numerico)
        Juro = New LayoutRegistro(15, "Juro", "Valor dos juros", True, 13, 2, 112, 124, LayoutRegistro.TipoCampo.Numerico)
        Mult = New LayoutRegistro(16, "Mult", "Valor da multa", True, 13, 2, 125, 137, LayoutRegistro.TipoCampo.Numerico)
        ' The total ends at column 150, the last of the five amount fields.
        VrTo = New LayoutRegistro(17, "VrTo", "Valor total", True, 13, 2, 138, 150, LayoutRegistro.TipoCampo.Numerico)
        ' The last GNR field is 30 wide, filling columns 151 to 180.
        Conv = New LayoutRegistro(18, "Conv", "", True, 30, 0, 151, 180, LayoutRegistro.TipoCampo.Alfanumerico)
    End Sub
    ''' <summary>
    ''' These satisfy IRegistroBase. The constructor sets them to 2 and "GNR".
    ''' </summary>
    Public Property Nivel As Integer Implements IRegistroBase.Nivel
    Public Property TipoReg As String Implements IRegistroBase.TipoReg
    Public Property Tipo As LayoutRegistro
    Public Property ES As LayoutRegistro
    Public Property IeDe As LayoutRegistro
    Public Property UfOr As LayoutRegistro
    Public Property Banc As LayoutRegistro
    Public Property Agen As LayoutRegistro
    Public Property Digi As LayoutRegistro
    Public Property Aute As LayoutRegistro
    Public Property DRec As LayoutRegistro

    Public Property CodR As LayoutRegistro
    Public Property Venc As LayoutRegistro
    Public Property Refe As LayoutRegistro
    Public Property VrPr As LayoutRegistro
    Public Property Atua As LayoutRegistro
    Public Property Juro As LayoutRegistro
    Public Property Mult As LayoutRegistro
    Public Property VrTo As LayoutRegistro
    Public Property Conv As LayoutRegistro
End Class
