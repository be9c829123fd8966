' Adds two nested enums for entry origin and address kind to the partial class, plus a nested
' partial DTO class with no members here.
Imports System.Collections.Concurrent
Imports UAU.DAL.DataContrato
Imports UAU.Repositorio.Core


Partial Public Class GerNotaFiscalEntrada
    Implements IDisposable

#Region "DTO ItensNFEntProduto"

    Partial Public Class DadosItensNFEntProdutoDTO

    End Class

#End Region

    Public Enum OrigemNFEntrada
        Manual = 0
        Importacao = 1
    End Enum

    ''' <summary>
    ''' The values are implicit (0, 1, 2 in declaration order), so reordering members changes their
    ''' numbers.
    ''' </summary>
    Public Enum TipoEnderecoEntrada
        Emitente
        Destinatario
        EmpresaEscrituracao
    End Enum


End Class
