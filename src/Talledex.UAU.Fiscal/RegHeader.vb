' Describes the fixed-width header record as a list of LayoutRegistro field definitions. Each
' definition gives a field's order, name, fill rule, length and position. The fields are meant to
' be laid out one after another. The Imports brings TipoCampo into scope unqualified.
Imports Talledex.UAU.Comp.LayoutRegistro

Public Class RegHeader
    Implements Talledex.UAU.Comp.IRegistroBase
    ''' <summary>
    ''' Defaults to "header" so generic IRegistroBase code can tell this record type apart, while
    ''' Nivel stays 0 until set.
    ''' </summary>
    Public Property TipoReg As String = "header" Implements Talledex.UAU.Comp.IRegistroBase.TipoReg
    Public Property Nivel As Integer Implements Talledex.UAU.Comp.IRegistroBase.Nivel

    ''' <summary>
    ''' The first argument numbers the fields 1 to 6 in record order.
    ''' </summary>
    Public Property Tipo As New Talledex.UAU.Comp.LayoutRegistro(1, "TipoRegistro", "Valor Fixo: 0001", _
                                                                   True, 4, 0, 1, 4, TipoCampo.Numerico)

    Public Property DataGerArq As New Talledex.UAU.Comp.LayoutRegistro(2, "DataGerArq", "Formato: AAAAMMDDHHMMSS (Ex.: 20091231215530)", _
                                                                 True, 14, 0, 5, 18, TipoCampo.Alfanumerico)

    Public Property ArqGerSefaz As New Talledex.UAU.Comp.LayoutRegistro(3, "ArqGerSefaz", "Valor fixo N", _
                                                                 True, 1, 0, 19, 19, TipoCampo.Alfanumerico)

    Public Property VersaoDCLAN As New Talledex.UAU.Comp.LayoutRegistro(4, "VersaoDCLAN", "Formato: 9.9.9.9 (Ex.: 2.0.0.0)", _
                                                                 True, 10, 0, 20, 19, TipoCampo.Alfanumerico)

    ''' <summary>
    ''' Each start column equals the previous field's start plus its length: 1+4=5, 5+14=19,
    ''' 19+1=20, 20+10=30, and 30+326=356.
    ''' </summary>
    Public Property Filler As New Talledex.UAU.Comp.LayoutRegistro(5, "Filler", "Preencher com espaços em branco", _
                                                                 True, 326, 0, 30, 355, TipoCampo.Alfanumerico)

    ''' <summary>
    ''' Five columns from 356 to 360 close the record, so the header is 360 columns wide.
    ''' </summary>
    Public Property NumLinha As New Talledex.UAU.Comp.LayoutRegistro(6, "NumLinha", "Valor Fixo: 0001", _
                                                                 True, 5, 0, 356, 360, TipoCampo.Numerico)
End Class
