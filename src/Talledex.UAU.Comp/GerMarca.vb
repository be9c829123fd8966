Imports Talledex.UAU.Repositorio
''' <summary>
''' Inserir/Alterar/Consultar uma marca de um insumo
''' </summary>
''' <remarks></remarks>
<ComClass()> _
Public Class GerMarca
#Region "Consultar"
    ''' <summary>
    ''' Consultar todas as marcas de insumo            
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ConsultarMarca() As Repositorio.MarcaInsumo
        ' Created outside the Try block and returned without being disposed, so the caller
        ' owns the result. LoadAll reads every brand with no filter.
        Dim marcaInsumo As New Repositorio.MarcaInsumo
        Try
            marcaInsumo.LoadAll()
            Return marcaInsumo

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Inserir"
    ''' <summary>
    ''' Inserir um codigo de barra.
    ''' Enviar as informações (empresa, insumo n codigo de barra, n embagem, principal, etc)
    ''' que serao gravados na base de dados.
    ''' </summary>        
    ''' <param name="infoInsGeralCodigoBarra">Informações do codigo de barra de insumo que será gravado</param>
    ''' <remarks>
    ''' Instanciar <c>GerMarca</c> setar os parâmetros necessários e chamar o método <seealso cref="InserirDadosInsGeralCodigoBarra">InserirDadosInsGeralCodigoBarra</seealso>
    ''' </remarks>
    Public Sub InserirDadosInsGeralCodigoBarra(ByVal infoInsGeralCodigoBarra As Repositorio.InsGeralCodigoBarraInfo)
        Try
            ' Using disposes the repository even when Insert throws, and the exception still
            ' reaches the caller through Throw.
            Using entidade As New Repositorio.InsGeralCodigoBarra
                entidade.Insert(infoInsGeralCodigoBarra)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Atualizar"

    ''' <summary>
    ''' Atualizar um códio de barras.
    ''' Enviar as informações (empresa, insumo n codigo de barra, n embagem, principal, etc)
    ''' que serao atualizados na base de dados.
    ''' </summary>        
    ''' <param name="infoInsGeralCodigoBarra">Informações do codigo de barra de insumo que será atualizado</param>
    ''' <remarks>
    ''' Instanciar <c>GerMarca</c> setar os parâmetros necessários e chamar o método <seealso cref="AtualizaDadosInsGeralCodigoBarra">AtualizaDadosInsGeralCodigoBarra</seealso>
    ''' </remarks>
    Public Sub AtualizaDadosInsGeralCodigoBarra(ByVal infoInsGeralCodigoBarra As Repositorio.InsGeralCodigoBarraInfo)
        Try
            ' Follows the same pattern as insertion: the repository is disposed after Alter
            ' whether it succeeds or fails.
            Using entidade As New Repositorio.InsGeralCodigoBarra
                entidade.Alter(infoInsGeralCodigoBarra)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
