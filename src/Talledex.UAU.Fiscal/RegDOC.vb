' Defines the layout of a DOC record at Nivel 2 with type code DOC. The constructor creates
' fifteen LayoutRegistro fields, numbered 1 to 15 and laid end to end from position 1 to 92. Each
' field starts right after the previous one ends, so changing one field's length means shifting
' every later start and end. An instance also carries a list of RegPAR records and one RegTOT, and
' the constructor sets neither of them.
Imports Talledex.UAU.Comp

Public Class RegDOC
    Implements IRegistroBase

    Public Property Nivel As Integer = 2 Implements IRegistroBase.Nivel
    Public Property TipoReg As String = "DOC" Implements IRegistroBase.TipoReg

    Public Sub New()

        Tipo = New LayoutRegistro(1, "Tipo", "Texto fixo contendo 'DOC'.",
                                  True, 3, 0, 1, 3, LayoutRegistro.TipoCampo.Alfanumerico)

        Oper = New LayoutRegistro(2, "Oper", "Operação ou Prestação a que se refere o documento do estabelecimento conforme tabela de Operações (tab. 07)",
                                    True, 2, 0, 4, 5, LayoutRegistro.TipoCampo.Numerico)

        Mode = New LayoutRegistro(3, "Mode", "Modelo dos documentos fiscais, vide tabela 21.",
                                    True, 2, 0, 6, 7, LayoutRegistro.TipoCampo.Alfanumerico)

        Seri = New LayoutRegistro(4, "Seri", "Série do documento fiscal.",
                                    False, 5, 0, 8, 12, LayoutRegistro.TipoCampo.Alfanumerico)

        Subs = New LayoutRegistro(5, "Subs", "Sub-série do documento fiscal",
                                    False, 5, 0, 13, 17, LayoutRegistro.TipoCampo.Alfanumerico)

        ' NumI and NumF each span ten positions, 18 to 27 and 28 to 37. Of the two, only NumI
        ' passes True as the fourth argument.
        NumI = New LayoutRegistro(6, "NumI", "Número inicial dos documentos fiscais",
                                    True, 10, 0, 18, 27, LayoutRegistro.TipoCampo.Numerico)

        NumF = New LayoutRegistro(7, "NumF", "Número final dos documentos fiscais.",
                                    False, 10, 0, 28, 37, LayoutRegistro.TipoCampo.Numerico)

        CFOP = New LayoutRegistro(8, "CFOP", "Código Fiscal de Operação e Prestação compatível com o modelo do documento fiscal, a origem ou o destino das mercadorias ou serviços",
                                    True, 5, 0, 38, 42, LayoutRegistro.TipoCampo.Numerico)

        ' DEmi and DOpe are the only fields in this record of type Data. Each takes eight
        ' positions, matching the AAAAMMDD form named in the descriptions: DEmi covers 43 to 50
        ' and DOpe covers 51 to 58.
        DEmi = New LayoutRegistro(9, "DEmi", "Data da emissão. Informar no formato AAAAMMDD.",
                                    True, 8, 0, 43, 50, LayoutRegistro.TipoCampo.Data)

        DOpe = New LayoutRegistro(10, "DOpe", "Data da operação (entrada ou saída) do documento fiscal. Deverá ser igual ou posterior a data de emissão.",
                                    True, 8, 0, 51, 58, LayoutRegistro.TipoCampo.Data)

        ' Fret is the single position 59, so its start and end are equal and its length is 1.
        Fret = New LayoutRegistro(11, "Fret", "Tipo de Frete: 1 - CIF 2 - FOB",
                                    False, 1, 0, 59, 59, LayoutRegistro.TipoCampo.Alfanumerico)

        AIDF = New LayoutRegistro(12, "AIDF", "Número da Autorização para Impressão de Documentos Fiscais. Esse número encontra-se obrigatoriamente impresso no rodapé de todos os Documentos Fiscais, autorizados pela Sefaz..",
                                    False, 11, 0, 60, 70, LayoutRegistro.TipoCampo.Numerico)

        ' Disp, NInD and NFiD close the record. Disp takes positions 71 to 72, and the other two
        ' take ten-position runs, 73 to 82 and 83 to 92, so the layout ends at 92.
        Disp = New LayoutRegistro(13, "Disp", "Tipo de dispositivo autorizado. Indica a que se refere o registro, vide tabela 05. Preencher com ZERO, quando o Regime de Pagamento for ME, MS, Especial e Outros",
                                    False, 2, 0, 71, 72, LayoutRegistro.TipoCampo.Numerico)

        NInD = New LayoutRegistro(14, "NInD", "Número inicial do dispositivo autorizado, obrigatório quando o dispositivo for 2 ou 3, vide tabela 05. Preencher com ZERO, quando o Regime de Pagamento for ME, MS, Especial e Outros",
                                    False, 10, 0, 73, 82, LayoutRegistro.TipoCampo.Numerico)

        NFiD = New LayoutRegistro(15, "NFiD", "Número final do dispositivo autorizado, obrigatório quando o dispositivo for 2 ou 3, vide tabela 05. Preencher com ZERO, quando o Regime de Pagamento for ME, MS, Especial e Outros",
                                    False, 10, 0, 83, 92, LayoutRegistro.TipoCampo.Numerico)
    End Sub


    Public Property Tipo As LayoutRegistro
    Public Property Oper As LayoutRegistro
    Public Property Mode As LayoutRegistro
    Public Property Seri As LayoutRegistro
    Public Property Subs As LayoutRegistro
    Public Property NumI As LayoutRegistro
    Public Property NumF As LayoutRegistro
    Public Property CFOP As LayoutRegistro
    Public Property DEmi As LayoutRegistro
    Public Property DOpe As LayoutRegistro
    Public Property Fret As LayoutRegistro
    Public Property AIDF As LayoutRegistro
    Public Property Disp As LayoutRegistro
    Public Property NInD As LayoutRegistro
    Public Property NFiD As LayoutRegistro

    ''' <summary>
    ''' Neither ListaRegPAR nor rgTOT has an initializer, and the constructor does not set them, so
    ''' both are Nothing after construction. A list must be assigned before any RegPAR is added.
    ''' </summary>
    Public Property ListaRegPAR As List(Of RegPAR)
    Public Property rgTOT As RegTOT

End Class
