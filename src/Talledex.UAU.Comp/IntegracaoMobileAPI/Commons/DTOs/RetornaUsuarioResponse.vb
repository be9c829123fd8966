' Data shapes for user responses and paged person lists: RetornaUsuarioResponse pairs one
' DadosUsuarioDTO with a permissaoEdit flag, and ListaPessoasPaginadaDTO wraps PessoaDTO items
' with the current page and the page count.
Namespace IntegracaoMobileAPI.Commons.DTOs
Public Class RetornaUsuarioResponse


  Property Usuario As DadosUsuarioDTO
  Property permissaoEdit As Boolean
End Class

Public Class DadosUsuarioDTO
  Property Login_usr As String
  Property UsuarioAD_usr As String
  Property Nome_usr As String
  Property Grupo_usr As String
  Property Descr_cad As String
  Property CodPes_usr As String
  Property nome_pes As String
  Property Email_usr As String
  Property Status_usr As Boolean
  Property RepresentaGrupo_usr As Boolean
  Property RepresentaDepartamento_Usr As Boolean
  Property UsarSeguranca_Usr As Boolean
  ''' <summary>
  ''' The registration, change and last-login dates are kept as strings, so their format is whatever
  ''' the producer writes.
  ''' </summary>
  Property DataCad_usr As String
  Property DataAlt_usr As String
  Property DataloginUau_usr As String
  Property Idioma As String
  Property Total As Integer

End Class

Public Class ListaPessoasPaginadaDTO
  Property Lista As List(Of PessoaDTO)
  Property Page As Integer
  Property TotalPage As Integer
End Class
Public Class PessoaDTO

  Property Codigo As String
  Property Descricao As String
  Property Total As Integer

End Class

Public Class UsuarioADDTO
  Property Usuario As String
  Property Nome As String
  Property Email As String
End Class
End Namespace
