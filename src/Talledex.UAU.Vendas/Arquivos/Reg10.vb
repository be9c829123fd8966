' Describes one type-10 record of a fixed-width file. The constructor builds a LayoutRegistro for
' each of the twenty fields, passing its order, name, description, a True flag, length, a second
' count, and start and end positions. The properties expose those layouts, so callers read or fill
' each field through them. Type-20 records that belong to this record are kept in Reg20List.
Imports Talledex.UAU.Comp

Namespace Arquivos

    Public Class Reg10
        Implements IRegistroBase

        Public Sub New()
            ' TipoReg holds "10", the same value the Tipo field's description asks to be written
            ' in positions 1 to 2.
            Me.TipoReg = "10"
            ' Positions are one-based and contiguous: each field starts one past the previous end
            ' and spans exactly its length, e.g. Tipo 1 to 2 (2 chars) and DataTransacao 3 to 10
            ' (8 chars). The record therefore ends at 319, so changing any length means shifting
            ' every later start and end.
            Tipo = New LayoutRegistro(1, "Tipo", "Preencher com 10", True, 2, 0, 1, 2)
            DataTransacao = New LayoutRegistro(2, "DataTransacao", "Data transação DDMMAAAA", True, 8, 0, 3, 10)
            CodNatureza = New LayoutRegistro(3, "CodNatureza", "1 - Venda ou 2 - Locação", True, 1, 0, 11, 11)
            CodSituacao = New LayoutRegistro(4, "CodSituacao", "1 - Contruido ou 2 - Não construido", True, 1, 0, 12, 12)
            NumIPTU = New LayoutRegistro(5, "NumIPTU", "Número IPTU (somente números)", True, 11, 0, 13, 23)
            ' ValorTransacao and the area fields pass 2 after the length, and their descriptions
            ' forbid a comma; that count lies within the 12 positions rather than adding to them,
            ' since 24 to 35 is still 12 wide.
            ValorTransacao = New LayoutRegistro(6, "ValorTransacao", "Valor da transação (Não colocar ',')", True, 12, 2, 24, 35)
            CEP = New LayoutRegistro(7, "CEP", "CEP", True, 8, 0, 36, 43)
            ' Text fields from here on pass LayoutRegistro.TipoCampo.AlfaNumerico. Fields without
            ' it, such as CEP or the quantities, get whatever type the constructor gives when none
            ' is passed.
            Logradouro = New LayoutRegistro(8, "Logradouro", "Logradouro", True, 100, 0, 44, 143, LayoutRegistro.TipoCampo.AlfaNumerico)
            NumEndereco = New LayoutRegistro(9, "NumEndereco", "Número do endereço", True, 20, 0, 144, 163, LayoutRegistro.TipoCampo.AlfaNumerico)
            Complemento = New LayoutRegistro(10, "Complemento", "Complemento endereço", True, 50, 0, 164, 213, LayoutRegistro.TipoCampo.AlfaNumerico)
            Bairro = New LayoutRegistro(11, "Bairro", "Bairro endereço", True, 50, 0, 214, 263, LayoutRegistro.TipoCampo.AlfaNumerico)
            CodTipoImovel = New LayoutRegistro(12, "CodTipoImovel", "Tabela fixa de tipo de imóvel", True, 2, 0, 264, 265, LayoutRegistro.TipoCampo.AlfaNumerico)
            AreaUtilConstruida = New LayoutRegistro(13, "AreaUtilContruida", "Não colocar ','", True, 12, 2, 266, 277)
            AreaTotalConstruida = New LayoutRegistro(14, "AreaTotalConstruida", "Não colocar ','", True, 12, 2, 278, 289)
            AnoConclusao = New LayoutRegistro(15, "AnoConclusao", "Ano de conclusao", True, 4, 0, 290, 293, LayoutRegistro.TipoCampo.AlfaNumerico)
            AreaTerreno = New LayoutRegistro(16, "AreaTerreno", "Area do terreno", True, 12, 2, 294, 305)
            QtdeVagasGaragem = New LayoutRegistro(17, "QtdeVagasGaragem", "Quantidade de vagas garagem", True, 3, 0, 306, 308)
            QtdeDormitorios = New LayoutRegistro(18, "QtdeDormitorios", "Quantidade de dormitórios", True, 3, 0, 309, 311)
            QtdeBanheiros = New LayoutRegistro(19, "QtdeBanheiros", "Quantidade de banheiros", True, 3, 0, 312, 314)
            ' FracaoIdeal closes the record at position 319, with 4 of its 5 positions given as
            ' the second count; a new field would start at 320.
            FracaoIdeal = New LayoutRegistro(20, "FracaoIdeal", "Fração ideal", True, 5, 4, 315, 319)
            ' Starts empty so type-20 records can be added under this one without a null check;
            ' nothing in this class fills it.
            Reg20List = New List(Of Reg20)
        End Sub

        ''' <summary>
        ''' Not set by the constructor, so it stays 0 until a caller assigns it.
        ''' </summary>
        Public Property Nivel As Integer Implements IRegistroBase.Nivel
        Public Property TipoReg As String Implements IRegistroBase.TipoReg
        Public Property Tipo As LayoutRegistro
        Public Property DataTransacao As LayoutRegistro
        Public Property CodNatureza As LayoutRegistro
        Public Property CodSituacao As LayoutRegistro
        Public Property NumIPTU As LayoutRegistro
        Public Property ValorTransacao As LayoutRegistro
        Public Property CEP As LayoutRegistro
        Public Property Logradouro As LayoutRegistro
        Public Property NumEndereco As LayoutRegistro
        Public Property Complemento As LayoutRegistro
        Public Property Bairro As LayoutRegistro
        Public Property CodTipoImovel As LayoutRegistro
        Public Property AreaUtilConstruida As LayoutRegistro
        Public Property AreaTotalConstruida As LayoutRegistro
        Public Property AnoConclusao As LayoutRegistro
        Public Property AreaTerreno As LayoutRegistro
        Public Property QtdeVagasGaragem As LayoutRegistro
        Public Property QtdeDormitorios As LayoutRegistro
        Public Property QtdeBanheiros As LayoutRegistro
        Public Property FracaoIdeal As LayoutRegistro

        Public Property Reg20List As List(Of Reg20)
    End Class
End Namespace
