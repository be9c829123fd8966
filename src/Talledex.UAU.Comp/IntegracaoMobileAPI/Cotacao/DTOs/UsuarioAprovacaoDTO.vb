Imports System.Runtime.InteropServices

Namespace IntegracaoMobileAPI.Cotacao.DTOs
''' <summary>
''' Empresa, Simulacao and Cotacao are Integers here, but AprovarSimulacaoDTO holds Empresa and
''' NumeroSimulacao as Short, so copying larger values there overflows.
''' </summary>
<ComVisible(False)>
Public Class UsuarioAprovacaoDTO
    ''' <summary>
    ''' Propriedade UsuarioAprovacaoDTO.
    ''' </summary>     
    Public Property Empresa As Integer

    ''' <summary>
    ''' Propriedade UsuarioAprovacaoDTO.
    ''' </summary>     
    Public Property Simulacao As Integer

    ''' <summary>
    ''' Propriedade UsuarioAprovacaoDTO.
    ''' </summary>     
    Public Property Cotacao As Integer

    ''' <summary>
    ''' Propriedade UsuarioAprovacaoDTO.
    ''' </summary>     
    Public Property Usuario As String

    ''' <summary>
    ''' Propriedade UsuarioAprovacaoDTO.
    ''' </summary>     
    Public Property NomeUsuario As String
End Class
End Namespace
