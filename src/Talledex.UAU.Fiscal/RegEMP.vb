' Describes the fixed-width "EMP" record of a Ceará DIEF declaration. The constructor builds one
' LayoutRegistro per field, numbered 1 to 17, and stores each in its own property. The Nivel and
' TipoReg values implement IRegistroBase. No other logic runs; each definition is set once in New,
' but every property stays writable, so a caller can replace a field definition after
' construction.
Imports Talledex.UAU.Comp

Public Class RegEMP
    Implements IRegistroBase
    Public Sub New()
        ' EMP is given level 1, while RegFIM and RegGNR both use level 2.
        Me.Nivel = 1
        ' Same three letters the Tipo field below says the record text must contain.
        Me.TipoReg = "EMP"

        ' The arguments follow one pattern in every field: ordinal, name, description, a required
        ' flag, then four numbers. Those numbers read as width, decimal count, first column and
        ' last column. Here the width is 3 and the columns run 1 to 3.
        Tipo = New LayoutRegistro(1, "Tipo", "Texto fixo contendo 'EMP'", True, 3, 0, 1, 3, LayoutRegistro.TipoCampo.Alfanumerico)
        ' Width 9 fills columns 4 to 12, since 12 - 4 + 1 = 9; the next field starts at 13.
        IE = New LayoutRegistro(2, "IE", "Inscrição estadual do estabelecimento no Ceará (CGF).", True, 9, 0, 4, 12, LayoutRegistro.TipoCampo.Alfanumerico)
        ' The name takes 60 columns, from 13 to 72.
        Raza = New LayoutRegistro(3, "Raza", "Nome ou Razão Social.", True, 60, 0, 13, 72, LayoutRegistro.TipoCampo.Alfanumerico)
        Regi = New LayoutRegistro(4, "Regi", "Código do regime de recolhimento do estabelecimento, conforme tabela de Regime de Recolhimento - vide tabela 04", True, 2, 0, 73, 74, LayoutRegistro.TipoCampo.Numerico)
        ' Both dates are 8 wide to hold year, month and day as AAAAMMDD. DIni uses columns 75–82
        ' and DFin uses 83–90.
        DIni = New LayoutRegistro(5, "DIni", "Data início do período das informações fiscais. Informar no formato AAAAMMDD.Quando trata-se de inventário a data inicial será igual a data final.", True, 8, 0, 75, 82, LayoutRegistro.TipoCampo.Data)
        DFin = New LayoutRegistro(6, "DFin", "Data final do período das informações fiscais. Informar no formato AAAAMMDD. Quando trata-se de inventário a data inicial será igual a data final", True, 8, 0, 83, 90, LayoutRegistro.TipoCampo.Data)
        Dief = New LayoutRegistro(7, "Dief", "Código do tipo de DIEF, conforme tabela 01de tipos de DIEF.", True, 1, 0, 91, 91, LayoutRegistro.TipoCampo.Numerico)
        Fina = New LayoutRegistro(8, "Fina", "Finalidade das informações, vide tabela 03", True, 2, 0, 92, 93, LayoutRegistro.TipoCampo.Numerico)
        Mtvo = New LayoutRegistro(9, "Mtvo", "Código do Motivo da declaração da DIEF, vide tabela 02", True, 2, 0, 92, 93, LayoutRegistro.TipoCampo.Numerico)
        EIpi = New LayoutRegistro(10, "EIpi", "Preencher com 'S' se o estabelecimento for contribuinte do IPI e com 'N',se não for.", True, 1, 0, 96, 96, LayoutRegistro.TipoCampo.Alfanumerico)
        ESub = New LayoutRegistro(11, "ESub", "Se é estabelecimento substituto nas operações de saída, preencher com 'S', se não é, preencher com 'N'.", True, 1, 0, 97, 97, LayoutRegistro.TipoCampo.Alfanumerico)
        Fdi = New LayoutRegistro(12, "Fdi", "Preencher com 'S' se o estabelecimento for contribuinte do PROVIN-FDI e com 'N', se não for.", True, 1, 0, 98, 98, LayoutRegistro.TipoCampo.Alfanumerico)
        ' Pfdi is the only EMP field built with a decimal count of 2. It is also one of the three
        ' fields built with the flag False, together with Vfdi and Emai.
        Pfdi = New LayoutRegistro(13, "Pfdi", "Percentual FDI, conforme contrato mutuo ou termo de acordo", False, 5, 2, 99, 103, LayoutRegistro.TipoCampo.Numerico)
        Vfdi = New LayoutRegistro(14, "Vfdi", "Vencimento FDI do ICMS, conforme contrato mutuo ou termo de acordo. Informar no formato AAAAMMDD.", False, 8, 0, 104, 111, LayoutRegistro.TipoCampo.Numerico)
        ' The transmitter code takes 20 columns, from 112 to 131.
        Tran = New LayoutRegistro(15, "Tran", "Código do transmissor responsável pelas informações, conforme cadastramento de transmissores no SefazNET. Obs.:O referido código encontra-se em recibo de entrega.", True, 20, 0, 112, 131, LayoutRegistro.TipoCampo.Alfanumerico)
        ' This field ends at column 181, the highest last column in this layout.
        Emai = New LayoutRegistro(16, "Emai", "Endereço de correio eletrônico do estabelecimento.", False, 50, 0, 132, 181, LayoutRegistro.TipoCampo.Alfanumerico)
        Vers = New LayoutRegistro(17, "Vers", "Versão do Layout. Preencher com 600.", True, 3, 0, 4, 12, LayoutRegistro.TipoCampo.Alfanumerico)
    End Sub
    ''' <summary>
    ''' These two properties satisfy IRegistroBase. The constructor sets them to 1 and "EMP".
    ''' </summary>
    Public Property Nivel As Integer Implements IRegistroBase.Nivel
    Public Property TipoReg As String Implements IRegistroBase.TipoReg
    ''' <summary>
    ''' Each LayoutRegistro property below receives its definition in New, in the same order as the
    ''' ordinals.
    ''' </summary>
    Public Property Tipo As LayoutRegistro
    Public Property IE As LayoutRegistro
    Public Property Raza As LayoutRegistro
    Public Property Regi As LayoutRegistro
    Public Property DIni As LayoutRegistro
    Public Property DFin As LayoutRegistro
    Public Property Dief As LayoutRegistro
    Public Property Fina As LayoutRegistro
    Public Property Mtvo As LayoutRegistro
    Public Property EIpi As LayoutRegistro
    Public Property ESub As LayoutRegistro
    Public Property Fdi As LayoutRegistro
    Public Property Pfdi As LayoutRegistro
    Public Property Vfdi As LayoutRegistro
    Public Property Tran As LayoutRegistro
    Public Property Emai As LayoutRegistro
    Public Property Vers As LayoutRegistro
End Class
