Namespace IntegracaoMobileAPI.Commons.DTOs

    ''' <summary>
    ''' Carrier for a financial movement category. Status is a Byte, so only values from 0 to 255
    ''' fit.
    ''' </summary>
    Public Class CategoriaMovimentacaoFinanceiraDTO
        Public Property Codigo As String
        Public Property Descricao As String
        Public Property Status As Byte
    End Class

    Public Class PersonalizacaoDTO
        Public Property Codigo As Integer
        Public Property Descricao As String
        Public Property Identificador As String
        Public Property CodigoProduto As Integer
    End Class
    ''' <summary>
    ''' Comment tied to an attachment. Tipo is a Byte (0 to 255), and DataHora holds the date and
    ''' the time together.
    ''' </summary>
    Public Class AnexoComentarioDTO

        Public Property Constante As String
        Public Property Comentario As String
        Public Property Usuario As String
        Public Property Tipo As Byte
        Public Property Empresa As Integer
        Public Property DataHora As Date

    End Class
    ''' <summary>
    ''' Company and project pair. The company code is an Integer while the project code is a String.
    ''' </summary>
    Public Class EmpresaObraDTO
        Public Property Codigo_emp As Integer
        Public Property Desc_emp As String
        Public Property Cod_obr As String
        Public Property Descr_obr As String
        Public Property Uf_obr As String
    End Class
    ''' <summary>
    ''' One row of a paged company/project query. Total counts every row that matches the filter,
    ''' not only the rows of the current page.
    ''' </summary>
    Public Class EmpresaObraPaginadaDTO
        ''' <summary>
        ''' Propriedade que retorna o código da empresa
        ''' </summary>
        ''' <returns>C_EMPD.COD_EMP</returns>
        ''' <remarks></remarks>
        Public Property codigoEmpresa As Integer

        ''' <summary>
        ''' Propriedade que retorna o nome da empresa
        ''' </summary>
        ''' <returns>C_EMPD.DESC_EMP</returns>
        ''' <remarks></remarks>
        Public Property descricaoEmpresa As String

        ''' <summary>
        ''' Propriedade que retorna o código da obra
        ''' </summary>
        ''' <returns>C_OBR.COD_OBR</returns>
        ''' <remarks></remarks>
        Public Property codigoObra As String

        ''' <summary>
        ''' Propriedade que retorna o nome da obra
        ''' </summary>
        ''' <returns>C_OBR.DESCR_OBR</returns>
        ''' <remarks></remarks>
        Public Property descricaoObra As String

        ''' <summary>
        ''' Propriedade que retorna a UF cadastrada para a obra
        ''' </summary>
        ''' <returns>C_OBR.UF_OBR</returns>
        ''' <remarks></remarks>
        Public Property UF As String

        ''' <summary>
        ''' Propriedade que indica o total de registros correspondente ao filtro
        ''' </summary>
        ''' <returns>Integer</returns>
        ''' <remarks></remarks>
        Public Property Total As Integer
    End Class
    ''' <summary>
    ''' Page wrapper. Page is the requested page, TotalPage is the number of pages for the whole
    ''' filter, and Lista holds only that page's rows.
    ''' </summary>
    Public Class ListaEmpresaObraPaginadaDTO
        ''' <summary>
        ''' Propriedade que retorna a lista de empresas/obras
        ''' </summary>
        ''' <returns>
        ''' List(of EmpresaObraPaginadaDTO)
        ''' EmpresaObraPaginadaDTO.codigoEmpresa = C_EMP.COD_EMP ou C_EMPD.COD_EMP
        ''' EmpresaObraPaginadaDTO.descricaoEmpresa = C_EMPD.DESC_EMP
        ''' EmpresaObraPaginadaDTO.codigoObra = C_OBR.COD_OBR
        ''' EmpresaObraPaginadaDTO.descricaoObra = C_OBR.DESCR_OBR
        ''' EmpresaObraPaginadaDTO.UF = C_OBR.UF_OBR
        ''' EmpresaObraPaginadaDTO.Total = TOT_REG
        ''' </returns>
        ''' <remarks></remarks>
        Public Property Lista As List(Of EmpresaObraPaginadaDTO)

        ''' <summary>
        ''' Propriedade que indica a página requisitada
        ''' </summary>
        ''' <returns>Integer</returns>
        ''' <remarks></remarks>
        Public Property Page As Integer

        ''' <summary>
        ''' Propriedade que indica o total de páginas considerando o filtro solicitado
        ''' </summary>
        ''' <returns>Integer</returns>
        ''' <remarks></remarks>
        Public Property TotalPage As Integer
    End Class
    ''' <summary>
    ''' Same paging shape as ListaEmpresaObraPaginadaDTO, used for user data.
    ''' </summary>
    Public Class ListaDadosUsuarioDTO
        Public Property Lista As List(Of DadosUsuarioDTO)
        Public Property Page As Integer
        Public Property TotalPage As Integer
    End Class
End Namespace
