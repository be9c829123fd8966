' Describes the fixed-width layout of the TOT record: a three-column Tipo field holding TOT,
' followed by 17 value fields. The constructor builds each field as a LayoutRegistro with its
' number, name, description, length, start and end columns, and type. The fields are contiguous,
' so each start column is the previous end column plus one, and the record spans columns 1 to 224.
' Like RegPRD, it reports level 2 through IRegistroBase, with TOT as its type.
Imports Talledex.UAU.Comp

Public Class RegTOT
    Implements IRegistroBase

    Public Sub New()
        ' Same level as the PRD record; TipoReg repeats the fixed text that the Tipo field carries
        ' in columns 1 to 3.
        Nivel = 2
        TipoReg = "TOT"
        Tipo = New LayoutRegistro(1, "Tipo", "Texto fixo contendo 'TOT'.", True, 3, 0, 1, 3, LayoutRegistro.TipoCampo.Alfanumerico)
        ' Every value field from here on is Numerico and 13 columns long, passes 2 as the sixth
        ' argument where PRD's fields pass 0, and passes False where Tipo passes True.
        VrPr = New LayoutRegistro(2, "VrPr", "Valor total dos produtos ou serviços", False, 13, 2, 4, 16, LayoutRegistro.TipoCampo.Numerico)
        Fret = New LayoutRegistro(3, "Fret", "Valor do frete indicado no documento fiscal. Informar o valor se indicado na Nota Fiscal. Preencher com ZERO, quando o Regime de Pagamento for ME, MS, Especial e Outros", False, 13, 2, 17, 29, LayoutRegistro.TipoCampo.Numerico)
        Desp = New LayoutRegistro(4, "Desp", "Valor de outras despesas acessórias indicadas no documento fiscal.Preencher com ZERO, quando o Regime de Pagamento for ME, MS, Especial e Outros", False, 13, 2, 30, 42, LayoutRegistro.TipoCampo.Numerico)
        ' The description asks for item discounts and document discounts to be summed into this
        ' one field.
        Desc = New LayoutRegistro(5, "Desc", "Valor de desconto indicado no documento fiscal. Se foram dados descontos aos itens e ao total Do documento, somá - los neste campo. Preencher com ZERO, quando o Regime de Pagamento For Me, MS, Especial e Outros", False, 13, 2, 43, 55, LayoutRegistro.TipoCampo.Numerico)
        VrDo = New LayoutRegistro(6, "VrDo", "Valor total Do documento fiscal computados todos os acréscimos ou decréscimos", False, 13, 2, 56, 68, LayoutRegistro.TipoCampo.Numerico)
        Reti = New LayoutRegistro(7, "Reti", "Valor Do ICMS Retido, informado no documento fiscal de entrada, quando ocorrer retenção Do ICMS substituição pelo fornecedor, ou quando recolhido através de GNRE. Preencher com ZERO, quando o Regime de Pagamento For Me, MS, Especial e Outros", False, 13, 2, 69, 81, LayoutRegistro.TipoCampo.Numerico)
        ' The layout keeps 13 columns per field: BCIc covers columns 82 to 94, since 94 - 82 + 1 =
        ' 13.
        BCIc = New LayoutRegistro(8, "BCIc", "Valor total da base de cálculo Do ICMS. A partir de JUL/07, preencher com ZERO, quando o regime de pagamento For EPP ou Me", False, 13, 2, 82, 94, LayoutRegistro.TipoCampo.Numerico)
        ICMS = New LayoutRegistro(9, "ICMS", "Valor total Do ICMS. Em caso de EPP, prencher com ZERO nas saídas. A partir de Jul/07, preencher com ZERO nas entradas e nas saidas, quando o regime de pagamento For Me ou EPP", False, 13, 2, 95, 107, LayoutRegistro.TipoCampo.Numerico)
        Isen = New LayoutRegistro(10, "Isen", "Valor total de Isentas ou não Tributadas", False, 13, 2, 108, 120, LayoutRegistro.TipoCampo.Numerico)
        Outr = New LayoutRegistro(11, "Outr", "Valor total de Outras", False, 13, 2, 121, 133, LayoutRegistro.TipoCampo.Numerico)
        BCSu = New LayoutRegistro(12, "BCSu", "Valor total da base de cálculo Do ICMS Substituição Tributária. Preencher com ZERO, quando o Regime de Pagamento For Me, MS, Especial e Outros", False, 13, 2, 134, 146, LayoutRegistro.TipoCampo.Numerico)
        ICSu = New LayoutRegistro(13, "ICSu", "Valor total Do ICMS Substituição Tributária de responsabilidade Do declarante. Preencher com ZERO, quando o Regime de Pagamento For Me, MS, Especial e Outros", False, 13, 2, 147, 159, LayoutRegistro.TipoCampo.Numerico)
        ' Fields 14 to 17 hold the IPI figures, in parallel with the ICMS base, value, exempt and
        ' other amounts in fields 8 to 11.
        BCIp = New LayoutRegistro(14, "BCIp", "Valor da base de cálculo referente ao IPI. Preencher com ZERO, quando o Regime de Pagamento For Me, MS, Especial e Outros", False, 13, 2, 160, 172, LayoutRegistro.TipoCampo.Numerico)
        IsIp = New LayoutRegistro(15, "IsIp", "Valor de isentas e não tributadas referente ao IPI. Preencher com ZERO, quando o Regime de Pagamento For Me, MS, Especial e Outros", False, 13, 2, 173, 185, LayoutRegistro.TipoCampo.Numerico)
        OuIp = New LayoutRegistro(16, "OuIp", "Valor outros referente ao IPI. Preencher com ZERO, quando o Regime de Pagamento For Me, MS, Especial e Outros", False, 13, 2, 186, 198, LayoutRegistro.TipoCampo.Numerico)
        IPI = New LayoutRegistro(17, "IPI", "Valor Do IPI. Preencher com ZERO, quando o Regime de Pagamento For Me, MS, Especial e Outros", False, 13, 2, 199, 211, LayoutRegistro.TipoCampo.Numerico)
        ' Segu is the last field: 3 columns for Tipo plus 17 fields of 13 columns give 3 + 221 =
        ' 224, which is its end column.
        Segu = New LayoutRegistro(18, "Segu", "Valor Do seguro indicado no documento fiscal. Preencher com ZERO, quando o Regime de Pagamento For Me, MS, Especial e Outros", False, 13, 2, 212, 224, LayoutRegistro.TipoCampo.Numerico)
    End Sub

    ''' <summary>
    ''' Nivel and TipoReg are auto-properties, so callers can overwrite the values the constructor
    ''' sets.
    ''' </summary>
    Public Property Nivel As Integer Implements IRegistroBase.Nivel
    Public Property TipoReg As String Implements IRegistroBase.TipoReg

    ''' <summary>
    ''' The properties list the fields in the same order as their numbers 1 to 18, which matches
    ''' their column positions.
    ''' </summary>
    Public Property Tipo As LayoutRegistro
    Public Property VrPr As LayoutRegistro
    Public Property Fret As LayoutRegistro
    Public Property Desp As LayoutRegistro
    Public Property Desc As LayoutRegistro
    Public Property VrDo As LayoutRegistro
    Public Property Reti As LayoutRegistro
    Public Property BCIc As LayoutRegistro
    Public Property ICMS As LayoutRegistro
    Public Property Isen As LayoutRegistro
    Public Property Outr As LayoutRegistro
    Public Property BCSu As LayoutRegistro
    Public Property ICSu As LayoutRegistro
    Public Property BCIp As LayoutRegistro
    Public Property IsIp As LayoutRegistro
    Public Property OuIp As LayoutRegistro
    Public Property IPI As LayoutRegistro
    Public Property Segu As LayoutRegistro

End Class
