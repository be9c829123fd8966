Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerAssistenteDocumentos
    Implements IDisposable


#Region "Enumeradores"

    ''' <summary>
    ''' 0 - Física
    ''' 1 - Jurídica
    ''' </summary>
    Enum TipoPes
        ''' <summary>
        ''' Values follow declaration order from 0, matching the summary; inserting a member above
        ''' another shifts its number.
        ''' </summary>
        Fisica
        Juridica
    End Enum

    ''' <summary>
    ''' Determina o tipo do cliente
    ''' Titular - 0
    ''' NaoTitular - 1
    ''' Avalista - 2
    ''' </summary>
    Enum TipoCliente
        ''' <summary>
        ''' Titular is 0, NaoTitular 1 and Avalista 2 only while this order is kept.
        ''' </summary>
        Titular
        NaoTitular
        Avalista
    End Enum

    ''' <summary>
    ''' Tipo do cliente da venda (Tipo_Cven) para proprietário e depositário da unidade:
    ''' Proprietario - 6
    ''' Depositario - 7
    ''' </summary>
    Enum TipoCli
        Proprietario = 6
        Depositario = 7
    End Enum
#End Region

    ''' <summary>
    ''' Excluir os vinculos de mensagens de produtos com modelo de contrato de uma obra.
    ''' </summary>
    Public Sub ExcluirVinculosMensagemProdutoModeloContratoObra(ByVal empresa As Int16, obra As String, ByVal contrato As Int32, ByVal produto As Int32, ByVal tipodocumento As Byte, mensagem As Int16)
        ' All six filters are combined with AND, so this removes only the link for one product,
        ' document type and message.
        Dim ObraModContratoWebMensProd As New Repositorio.ObraModContratoWebMensProd

        Try
            With ObraModContratoWebMensProd
                .Where.Empresa_ocmp.Value = empresa
                .Where.Obra_ocmp.Value = obra
                .Where.NumMcw_ocmp.Value = contrato
                .Where.NumProd_ocmp.Value = produto
                .Where.TipoDoc_ocmp.Value = tipodocumento
                .Where.NumTexto_ocmp.Value = mensagem
                .Query.DeleteFromQuery("AND")
            End With
        Catch ex As Exception
            ' Rethrows with the original stack, and the Finally block still disposes the
            ' repository.
            Throw
        Finally
            ObraModContratoWebMensProd.Dispose()
            ObraModContratoWebMensProd = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Without a product filter, this removes every message-product link of the template in this
    ''' company and project.
    ''' </summary>
    Public Sub ExcluirVinculosMensagemProdutoModeloContratoObra(ByVal empresa As Int16, obra As String, ByVal contrato As Int32)
        Dim ObraModContratoWebMensProd As New Repositorio.ObraModContratoWebMensProd

        Try
            With ObraModContratoWebMensProd
                .Where.Empresa_ocmp.Value = empresa
                .Where.Obra_ocmp.Value = obra
                .Where.NumMcw_ocmp.Value = contrato
                .Query.DeleteFromQuery("AND")
            End With
        Catch ex As Exception
            Throw
        Finally
            ObraModContratoWebMensProd.Dispose()
            ObraModContratoWebMensProd = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Removes the template's links for one product, whatever its document type or message.
    ''' </summary>
    Public Sub ExcluirVinculosMensagemProdutoModeloContratoObra(ByVal empresa As Int16, obra As String, ByVal contrato As Int32, ByVal produto As Int32)
        Dim ObraModContratoWebMensProd As New Repositorio.ObraModContratoWebMensProd

        Try
            With ObraModContratoWebMensProd
                .Where.Empresa_ocmp.Value = empresa
                .Where.Obra_ocmp.Value = obra
                .Where.NumMcw_ocmp.Value = contrato
                .Where.NumProd_ocmp.Value = produto
                .Query.DeleteFromQuery("AND")
            End With
        Catch ex As Exception
            Throw
        Finally
            ObraModContratoWebMensProd.Dispose()
            ObraModContratoWebMensProd = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Retorna um modelo de contrato vinculado a uma obra.
    ''' </summary>
    Public Function ConsultarModeloContrato(ByVal empresa As Int16, obra As String)

        'Query de consulta para recuperar os dados
        Dim ModelosContrato As New Repositorio.ModeloContratoWeb
        ' Used only to build filter parameters on the joined table; this object itself is never
        ' loaded.
        Dim ObraModeloContratoWeb As New Repositorio.ObraModeloContratoWeb

        Try
            Dim WhereParameterEmpresa As WhereParameter
            Dim WhereParameterObra As WhereParameter
            ' Inner join on Num_mcw = NumMcw_omcw, so templates with no project link are never
            ' returned.
            ModelosContrato.Joins.Add("ObraModeloContratoWeb", JoinParameter.enumJoinType.InnerJoin)
            ModelosContrato.Joins("ObraModeloContratoWeb").Num_mcw.JoinColumn = "NumMcw_omcw"
            ObraModeloContratoWeb.Where.Empresa_omcw.Value = empresa
            WhereParameterEmpresa = ObraModeloContratoWeb.Where.Empresa_omcw
            ' The filter columns belong to the joined table, so their parameters are taken from
            ' that repository and added to the template query.
            ModelosContrato.Query.AddWhereParemeter(WhereParameterEmpresa)
            ObraModeloContratoWeb.Where.Obra_omcw.Value = obra
            WhereParameterObra = ObraModeloContratoWeb.Where.Obra_omcw
            ModelosContrato.Query.AddWhereParemeter(WhereParameterObra)
            ModelosContrato.Query.Load("AND")

            Return ModelosContrato
        Catch ex As Exception
            Throw
        Finally
            ModelosContrato.Dispose()
            ModelosContrato = Nothing
        End Try


    End Function

    ''''''''''''''''''''''''''''''''''''''''
    '    Funções modelo de vinculação      '
    ''''''''''''''''''''''''''''''''''''''''

    ''' <summary>
    ''' Excluir vinculos de modelos de contrato com pessoas.
    ''' </summary>
    Public Sub ExcluirVinculosModeloContratoPessoa(idModelo As Int32)

        Dim modelo As New Repositorio.ObraModContratoWebMensPes

        Try
            ' Filtered by template number alone, so links to people are removed across all
            ' companies and projects.
            modelo.Where.NumMcw_ocmp.Value = idModelo
            modelo.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        Finally
            modelo.Dispose()
            modelo = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Excluir vinculos de modelos de contrato com produtos.
    ''' </summary>
    Public Sub ExcluirVinculosModeloContratoProdutor(idModelo As Int32)

        Dim modelo As New Repositorio.ObraModContratoWebMensProd

        Try
            ' As above for product links: no company or project filter applies.
            modelo.Where.NumMcw_ocmp.Value = idModelo
            modelo.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        Finally
            modelo.Dispose()
            modelo = Nothing
        End Try

    End Sub


#Region "Métodos IDisposable"

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub


    ' Esse código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Coloque o código de limpeza em Dispose(disposing As Boolean) acima.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
