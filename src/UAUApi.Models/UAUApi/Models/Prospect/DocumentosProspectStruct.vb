' Request types for prospect documents: a list lookup by cod_prospect, write requests that wrap a
' ProspectDoc with a flag and usuario_logado, and an existence check and a deletion keyed by
' cod_prospect plus a Short tipo_doc.
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.Prospect

    Public Class ConsultarDocumentosProspectRequest
        Public Property cod_prospect As Integer
    End Class

    Public Class GravarDocumentoProspectRequest
        Public Property prospectdoc_info As ProspectDoc
        Public Property atualizardocumento_pessoas As Boolean
        Public Property usuario_logado As String
    End Class
    Public Class AlterarDocumentoProspectRequest
        Public Property prospectdoc_info As ProspectDoc
        ''' <summary>
        ''' This flag is spelled atualizadocumento_pessoas, unlike atualizardocumento_pessoas in
        ''' GravarDocumentoProspectRequest, so anything that binds by name must use each spelling as
        ''' it stands.
        ''' </summary>
        Public Property atualizadocumento_pessoas As Boolean
        Public Property usuario_logado As String
    End Class
    Public Class ExisteDocumentoCadastradoRequest
        Public Property cod_prospect As Integer
        Public Property tipo_doc As Short
    End Class
    Public Class ExcluirDocumentoProspectPorChaveRequest
        Public Property cod_prospect As Integer
        Public Property tipo_doc As Short
        Public Property atualizar_pessoas As Boolean
        Public Property usuario_logado As String
    End Class

End Namespace
