' Describes the two fixed-width line layouts of the Salinópolis REST file as LayoutRegistro field
' lists built in each constructor. Each call passes the sequence number, name, description,
' required flag, size, decimal places, start position, end position and kind. Every size equals
' end minus start plus one, so a changed size must move the positions of all later fields.
Imports Talledex.UAU.Comp

''' <summary>
''' Detail line ("d") of the Salinópolis REST file: one service taken, as GerREST.MontarRegD fills it.
''' The fields sit back to back in the order declared here.
''' </summary>
Public Class RegD
    Implements IRegistroBase

    Public Sub New()
        Tipo = New LayoutRegistro(1, "Tipo", "Tipo de registro (d).", True, 1, 0, 1, 1, LayoutRegistro.TipoCampo.Alfanumerico)
        CNPJ = New LayoutRegistro(2, "CNPJ", "CNPJ do declarante.", True, 14, 0, 2, 15, LayoutRegistro.TipoCampo.Numerico)
        ' The emission date is split with the month first, then the year, then the day: positions
        ' 16 to 17, 18 to 21 and 22 to 23.
        Mes = New LayoutRegistro(3, "Mes", "Mês de emissão da nota fiscal.", True, 2, 0, 16, 17, LayoutRegistro.TipoCampo.Numerico)
        Ano = New LayoutRegistro(4, "Ano", "Ano de emissão da nota fiscal.", True, 4, 0, 18, 21, LayoutRegistro.TipoCampo.Numerico)
        Dia = New LayoutRegistro(5, "Dia", "Dia de emissão da nota fiscal.", True, 2, 0, 22, 23, LayoutRegistro.TipoCampo.Numerico)
        NumeroLancamento = New LayoutRegistro(6, "NumeroLancamento", "Número da nota fiscal.", True, 10, 0, 24, 33, LayoutRegistro.TipoCampo.Numerico)
        ' Fifteen characters with two decimal places. TotalLancamento in RegF has the same size
        ' and decimals, so the sum of all detail values has to fit that same width.
        ValorLancamento = New LayoutRegistro(7, "ValorLancamento", "Valor do serviço.", True, 15, 2, 34, 48, LayoutRegistro.TipoCampo.Numerico)
        TipoLancamento = New LayoutRegistro(8, "TipoLancamento", "Tipo do lançamento.", True, 1, 0, 49, 49, LayoutRegistro.TipoCampo.Alfanumerico)
        ' The only field kept as right-aligned text, unlike the plain Alfanumerico fields.
        CodigoAtividade = New LayoutRegistro(9, "CodigoAtividade", "Código da atividade (serviço fiscal), sem pontos.", True, 5, 0, 50, 54, LayoutRegistro.TipoCampo.AlfanumericoAlinhadoDireita)
        ' CNAE is the one optional field of the detail line.
        CNAE = New LayoutRegistro(10, "CNAE", "CNAE da atividade.", False, 7, 0, 55, 61, LayoutRegistro.TipoCampo.Alfanumerico)
        DocumentoEnvolvido = New LayoutRegistro(11, "DocumentoEnvolvido", "CNPJ do prestador.", True, 14, 0, 62, 75, LayoutRegistro.TipoCampo.Numerico)
        Isencao = New LayoutRegistro(12, "Isencao", "Indica isenção (S/N).", True, 1, 0, 76, 76, LayoutRegistro.TipoCampo.Alfanumerico)
    End Sub

#Region "Propriedades"

    ''' <summary>
    ''' Nivel has no initial value, so it reads 0 until a caller sets it. The same holds for RegF.
    ''' </summary>
    Public Property Nivel As Integer Implements IRegistroBase.Nivel

    ''' <summary>
    ''' Matches the one-character text that the Tipo field writes in position 1.
    ''' </summary>
    Public Property TipoReg As String = "d" Implements IRegistroBase.TipoReg

    Public Property Tipo As LayoutRegistro

    Public Property CNPJ As LayoutRegistro

    Public Property Mes As LayoutRegistro

    Public Property Ano As LayoutRegistro

    Public Property Dia As LayoutRegistro

    Public Property NumeroLancamento As LayoutRegistro

    Public Property ValorLancamento As LayoutRegistro

    Public Property TipoLancamento As LayoutRegistro

    Public Property CodigoAtividade As LayoutRegistro

    Public Property CNAE As LayoutRegistro

    Public Property DocumentoEnvolvido As LayoutRegistro

    Public Property Isencao As LayoutRegistro

#End Region

End Class

''' <summary>
''' Closing line ("f") of the Salinópolis REST file, with the total of the detail lines; as wide as a RegD.
''' </summary>
Public Class RegF
    Implements IRegistroBase

    Public Sub New()
        Tipo = New LayoutRegistro(1, "Tipo", "Tipo de registro (f).", True, 1, 0, 1, 1, LayoutRegistro.TipoCampo.Alfanumerico)
        ' Sixty blank positions, 2 to 61, push the total to 62 to 76 so that it ends where the
        ' detail line ends.
        Reservado = New LayoutRegistro(2, "Reservado", "Reservado, em branco.", False, 60, 0, 2, 61, LayoutRegistro.TipoCampo.Alfanumerico)
        TotalLancamento = New LayoutRegistro(3, "TotalLancamento", "Soma dos valores dos lançamentos.", True, 15, 2, 62, 76, LayoutRegistro.TipoCampo.Numerico)
    End Sub

#Region "Propriedades"

    Public Property Nivel As Integer Implements IRegistroBase.Nivel

    Public Property TipoReg As String = "f" Implements IRegistroBase.TipoReg

    Public Property Tipo As LayoutRegistro

    Public Property Reservado As LayoutRegistro

    Public Property TotalLancamento As LayoutRegistro

#End Region

End Class
