Imports System.Runtime.InteropServices

#Region "Enumeradores"

''' <summary>
''' 0 = Recebido
''' 1 = Gravado
''' 2 = Excluido
''' </summary>
<ComVisible(True)> _
Public Enum StatusArquivoXMLNF
    Recebido
    Gravado
    Excluido
End Enum

''' <summary>
''' 0 = Entrada
''' 1 = Saída
''' 2 = Entrada_Saída
''' </summary>
<ComVisible(True)> _
Public Enum TipoNotaFiscais
    Entrada
    Saida
    EntradaESaida
End Enum

''' <summary>
''' 0 = Físico
''' 1 = Jurídica
''' </summary>
<ComVisible(True)> _
Public Enum TipoPessoa
    Fisica
    Juridica
End Enum


''' <summary>
''' 0 = Estadual
''' 1 = Municipal
''' 2 = Mista
''' </summary>
<ComVisible(True)> _
Public Enum TiposModelosNotasFiscais
    ''' <summary>
    ''' MunicipalBrasilia takes the value 3.
    ''' </summary>
    Estadual
    Municipal
    Mista
    MunicipalBrasilia
End Enum

''' <summary>
''' 1 = Apuração mensal
''' 2 = Apuração trimestral
''' </summary>
<ComVisible(True)> _
Public Enum TipoApuracao
    ''' <summary>
    ''' Numbering starts at 1, so the zero default is neither period.
    ''' </summary>
    Mensal = 1
    Trimestral = 2
End Enum

''' <summary>
''' ANO2016 is 2016 because it follows the explicit 2015.
''' </summary>
Public Enum AnoReferencia
    ANO2015 = 2015
    ANO2016
End Enum

''' <summary>
''' NenhumaSelecao is 3, so the zero default is NFe, not "no selection".
''' </summary>
<ComVisible(True)> _
Public Enum TiposImportacao
    NFe
    CTe
    NFSe
    NenhumaSelecao
    NF = NFSe
End Enum

<ComVisible(True)> _
Public Enum TipoEnderecoNF
    Emitente
    Destinatario
    EmpresaEscrituracao
End Enum
#End Region
