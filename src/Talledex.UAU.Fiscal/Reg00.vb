''' <summary>
''' Describes one fixed-width line of type 00 as nineteen LayoutRegistro entries, built in the
''' constructor and exposed as settable properties so a caller can fill each field before the line
''' is written. Each entry's first argument is its 1-based order, and its seventh and eighth
''' arguments are the first and last column it occupies. The entries sit back to back from column 1
''' to column 61, with no gaps or overlaps. The first six entries use the same columns 1 to 25 as
''' Reg10 and Reg99, so the three line types share one leading block.
''' </summary>
Public Class Reg00
    Implements Talledex.UAU.Comp.IRegistroBase

    ''' <summary>
    ''' Nivel is never assigned here, so it stays 0 unless a caller sets it.
    ''' </summary>
    Public property Nivel As Integer Implements Comp.IRegistroBase.Nivel
    ''' <summary>
    ''' The initializer runs before the constructor body, so the type code is already "00" when the
    ''' fields below are built.
    ''' </summary>
    Public property TipoReg As String = "00" Implements Comp.IRegistroBase.TipoReg

    Public Sub New()

        ' Each end column equals start plus length minus 1. For example, IE has length 13 and
        ' starts at 3, so it ends at 3 + 13 − 1 = 15, and the next field, Ano, starts at 16.
        ' Changing any length means shifting every later start and end to keep the line
        ' contiguous.
        Tipo = New Talledex.UAU.Comp.LayoutRegistro(1, "Tipo", "Texto fixo contendo '00'", True, 2, 0, 1, 2, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        IE = New Talledex.UAU.Comp.LayoutRegistro(2, "IE", "Inscrição estadual do estabelecimento", True, 13, 0, 3, 15, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        Ano = New Talledex.UAU.Comp.LayoutRegistro(3, "Ano", "Ano de referência", True, 4, 0, 16, 19, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        Mes = New Talledex.UAU.Comp.LayoutRegistro(4, "Mes", "Mês de referência", True, 2, 0, 20, 21, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        DiaFinal = New Talledex.UAU.Comp.LayoutRegistro(5, "DiaFinal", "Dia final da referência", True, 2, 0, 22, 23, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        ' DiaFinal (22 to 23) comes before DiaInicial (24 to 25), so the column arguments, not the
        ' usual order of the names, decide placement in the line.
        DiaInicial = New Talledex.UAU.Comp.LayoutRegistro(6, "DiaInicial", "Dia inicial da referência", True, 2, 0, 24, 25, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        Modelo = New Talledex.UAU.Comp.LayoutRegistro(7, "Modelo", "Modelo da DAPI", True, 2, 0, 26, 27, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
        Substituicao = New Talledex.UAU.Comp.LayoutRegistro(8, "Substituicao", "DAPI para substituição", True, 1, 0, 28, 28, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
        ' CAE and DesmembramentoCAE are the only entries in this line passing False as the fourth
        ' argument; every other field passes True.
        CAE = New Talledex.UAU.Comp.LayoutRegistro(9, "CAE", "Código de atividade econômica", False, 7, 0, 29, 35, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
        DesmembramentoCAE = New Talledex.UAU.Comp.LayoutRegistro(10, "DesmembramentoCAE", "Desmembramento do código de atividade econômica", False, 2, 0, 36, 37, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
        RegimeRecolhimento = New Talledex.UAU.Comp.LayoutRegistro(11, "RegimeRecolhimento", "Regime de recolhimento", True, 2, 0, 38, 39, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
        RegimeEspecial = New Talledex.UAU.Comp.LayoutRegistro(12, "RegimeEspecial", "Regime especial de fiscalização", True, 1, 0, 40, 40, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
        DataLimitePgto = New Talledex.UAU.Comp.LayoutRegistro(13, "DataLimitePgto", "Data limite de pagamento", True, 8, 0, 41, 48, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
        FUNDESE = New Talledex.UAU.Comp.LayoutRegistro(14, "FUNDESE", "Optante pelo FUNDESE", True, 1, 0, 49, 49, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
        MovimentoDAPI = New Talledex.UAU.Comp.LayoutRegistro(15, "MovimentoDAPI", "DAPI com movimento", True, 1, 0, 50, 50, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
        MovimentoCafe = New Talledex.UAU.Comp.LayoutRegistro(16, "MovimentoCafe", "Movimento de café", True, 1, 0, 51, 51, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
        CNAEF = New Talledex.UAU.Comp.LayoutRegistro(17, "CNAE", "CNAE-F", True, 7, 0, 52, 58, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
        DesmembramentoCNAE = New Talledex.UAU.Comp.LayoutRegistro(18, "DesmembramentoCNAE", "Desmembramento do CNAE-F", True, 2, 0, 59, 60, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
        ' Aceite is a single column at 61, the last column of this line type; any field added
        ' after it must start at 62.
        Aceite = New Talledex.UAU.Comp.LayoutRegistro(19, "Aceite", "Termo de Aceite", True, 1, 0, 61, 61, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
    End Sub
    Public Property Tipo As Comp.LayoutRegistro
    Public Property IE As Comp.LayoutRegistro
    Public Property Ano As Comp.LayoutRegistro
    Public Property Mes As Comp.LayoutRegistro
    Public Property DiaFinal As Comp.LayoutRegistro
    Public Property DiaInicial As Comp.LayoutRegistro
    Public Property Modelo As Comp.LayoutRegistro
    Public Property Substituicao As Comp.LayoutRegistro
    Public Property CAE As Comp.LayoutRegistro
    Public Property DesmembramentoCAE As Comp.LayoutRegistro
    Public Property RegimeRecolhimento As Comp.LayoutRegistro
    Public Property RegimeEspecial As Comp.LayoutRegistro
    Public Property DataLimitePgto As Comp.LayoutRegistro
    Public Property FUNDESE As Comp.LayoutRegistro
    Public Property MovimentoDAPI As Comp.LayoutRegistro
    Public Property MovimentoCafe As Comp.LayoutRegistro
    Public Property CNAEF As Comp.LayoutRegistro
    Public Property DesmembramentoCNAE As Comp.LayoutRegistro
    Public Property Aceite As Comp.LayoutRegistro
End Class
