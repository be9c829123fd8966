' Describes one fixed-width text line whose descriptions give it type 88 and subtype 19, listing
' the credit amounts down to their total. It holds nineteen LayoutRegistro fields, all built in
' the constructor. A 2-column type code and a 2-column subtype are followed by seventeen 14-column
' amounts, so the line runs from column 1 to 242 (4 + 17 × 14). Callers set the values, and the
' writer reads the layout through the IRegistroBase members Nivel and TipoReg.
Imports Talledex.UAU.Comp

Public Class RegCAI
    Implements IRegistroBase

    Public Property Nivel() As Integer Implements IRegistroBase.Nivel
    Public Property TipoReg() As String Implements IRegistroBase.TipoReg
    Public Property TpReg As LayoutRegistro
    Public Property SubTipo As LayoutRegistro
    Public Property EntradasAquisicoes As LayoutRegistro
    Public Property EstornoDebitos As LayoutRegistro
    Public Property TotalOutrosCred As LayoutRegistro
    Public Property TotalCredPresumido As LayoutRegistro
    Public Property IncentivoFiscal As LayoutRegistro
    Public Property OutrosCredPresumidos As LayoutRegistro
    Public Property CredAtivoImobilizado As LayoutRegistro
    Public Property CredChequeMoradia As LayoutRegistro
    Public Property CredTransChequeMor As LayoutRegistro
    Public Property CredAntecipacaoSaida As LayoutRegistro
    Public Property CredICMSAntEsp As LayoutRegistro
    Public Property CredICMSAntGlosaCred As LayoutRegistro
    Public Property SdoCredorRecebGrupo As LayoutRegistro
    Public Property SdoCredorRecebOutros As LayoutRegistro
    Public Property OutrosCred As LayoutRegistro
    Public Property SaldoCredorPerAnt As LayoutRegistro
    Public Property Total As LayoutRegistro

    ''' <summary>
    ''' Nivel 1 and TipoReg "CAI" identify the record. The first argument numbers the fields 1 to 19
    ''' in file order, and the last two give the first and last columns.
    ''' </summary>
    Public Sub New()
        Me.Nivel = 1
        Me.TipoReg = "CAI"
        ' The name strings here and for Total carry trailing spaces as written. Any code that
        ' matches fields by name sees them with those spaces.
        Me.TpReg = New LayoutRegistro(1, "TpReg  ", "Registro Tipo=88", True, 2, 0, 1, 2)
        Me.SubTipo = New LayoutRegistro(2, "SubTipo", "Subtipo de Registro=19", True, 2, 0, 3, 4)
        ' From here on, each amount starts one column after the previous one ends and has 2 in the
        ' sixth argument, like the money fields in RegApuracao.
        Me.EntradasAquisicoes = New LayoutRegistro(3, "EntradasAquisicoes", "Por Entradas e/ou Aquisições", True, 14, 2, 5, 18)
        Me.EstornoDebitos = New LayoutRegistro(4, "EstornoDebitos", "Estorno de Débitos", True, 14, 2, 19, 32)
        Me.TotalOutrosCred = New LayoutRegistro(5, "TotalOutrosCred", "Outros Crédito - Total", True, 14, 2, 33, 46)
        Me.TotalCredPresumido = New LayoutRegistro(6, "TotalCredPresumido", "Crédito Presumido Total", True, 14, 2, 47, 60)
        Me.IncentivoFiscal = New LayoutRegistro(7, "IncentivoFiscal", "Incentivo Fiscal", True, 14, 2, 61, 74)
        Me.OutrosCredPresumidos = New LayoutRegistro(8, "OutrosCredPresumidos", "Outros Créditos Presumidos", True, 14, 2, 75, 88)
        Me.CredAtivoImobilizado = New LayoutRegistro(9, "CredAtivoImobilizado", "Crédito do Ativo Imobilizado", True, 14, 2, 89, 102)
        ' Worked check: field n starts at 5 + (n − 3) × 14. For field 11 that is 5 + 8 × 14 = 117
        ' and it ends at 130. This matches the arguments, so any inserted field has to shift every
        ' later range.
        Me.CredChequeMoradia = New LayoutRegistro(10, "CredChequeMoradia", "Crédito Cheque Moradia (Cheque)", True, 14, 2, 103, 116)
        Me.CredTransChequeMor = New LayoutRegistro(11, "CredTransChequeMor", "Crédito Transferido por Cheque Moradia (NF)", True, 14, 2, 117, 130)
        Me.CredAntecipacaoSaida = New LayoutRegistro(12, "CredAntecipacaoSaida", "Crédito Homologado por Antecipação na Saída", True, 14, 2, 131, 144)
        Me.CredICMSAntEsp = New LayoutRegistro(13, "CredICMSAntEsp", "Crédito pelo Recolhimento do ICMS Antecipado Especial.", True, 14, 2, 145, 158)
        Me.CredICMSAntGlosaCred = New LayoutRegistro(14, "CredICMSAntGlosaCred", "Crédito pelo Recolhimento do ICMS Antecipado Glosa Crédito", True, 14, 2, 159, 172)
        Me.SdoCredorRecebGrupo = New LayoutRegistro(15, "SdoCredorRecebGrupo", "Saldo Credor Recebido por Transf. entre Estabelecimentos do mesmo Gr.", True, 14, 2, 173, 186)
        Me.SdoCredorRecebOutros = New LayoutRegistro(16, "SdoCredorRecebOutros", "Saldo Credor Recebido por Transferência de outros Estabelecimentos", True, 14, 2, 187, 200)
        Me.OutrosCred = New LayoutRegistro(17, "OutrosCred", "Outros Créditos", True, 14, 2, 201, 214)
        Me.SaldoCredorPerAnt = New LayoutRegistro(18, "SaldoCredorPerAnt", "Saldo Credor do Período Anterior", True, 14, 2, 215, 228)
        ' Total is the last field and ends at column 242, so this line is 112 columns longer than
        ' the RegApuracao line.
        Me.Total = New LayoutRegistro(19, "Total  ", "Total", True, 14, 2, 229, 242)
    End Sub

End Class
