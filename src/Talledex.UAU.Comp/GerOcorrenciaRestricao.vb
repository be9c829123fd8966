' Reads, inserts and updates restriction-occurrence records through the OcorrenciaRestricao
' repository, using a new repository object for each call. Reads filter by occurrence number,
' inserts pass the info object to the repository, and updates send a hand-built UPDATE statement.
Imports Talledex.UAU.Repositorio

<ComClass()> _
Public Class GerOcorrenciaRestricao

    ' Initializes a new instance of the <see cref="Talledex.UAU.Comp.GerOcorrenciaRestricao" /> class.
    Public Sub New()

    End Sub

    ''' <summary>Consulta a ocorrência de restrição por chave.</summary>
    ''' <param name="numeroOcorrencia">Número da Ocorrência</param>
    ''' <returns>Objeto  do tipo <see cref="Talledex.UAU.Repositorio.OcorrenciaRestricao" />.</returns>
    Public Function ConsultarOcorrenciaRestricao(ByVal numeroOcorrencia As Integer) As Repositorio.OcorrenciaRestricao

        Dim reposOcorrenciaRestricap As OcorrenciaRestricao = New OcorrenciaRestricao

        Try
            ' Loads only the rows whose Num_ocr equals numeroOcorrencia, and callers read the
            ' result from the returned repository.
            reposOcorrenciaRestricap.Where.Num_ocr.Value = numeroOcorrencia
            reposOcorrenciaRestricap.Query.Load()

            Return reposOcorrenciaRestricap
        Catch ex As Exception
            Throw ex
        Finally
            ' Clearing the local variable does not affect the object already returned to the
            ' caller.
            If Not reposOcorrenciaRestricap Is Nothing Then
                reposOcorrenciaRestricap = Nothing
            End If
        End Try

    End Function

    Public Sub InserirOcorrenciaRestricao(ByVal infoOcorrenciaRestricao As OcorrenciaRestricaoInfo)

        Dim reposOcorrenciaRestricao As OcorrenciaRestricao = New OcorrenciaRestricao

        Try
            reposOcorrenciaRestricao.Insert(infoOcorrenciaRestricao)

        Catch ex As Exception
            Throw ex
        Finally
            If Not reposOcorrenciaRestricao Is Nothing Then
                reposOcorrenciaRestricao = Nothing
            End If
        End Try

    End Sub

    Public Sub AlterarOcorrenciaRestricao(ByVal infoOcorrenciaRestricao As OcorrenciaRestricaoInfo)

        Dim reposOcorrenciaRestricao As OcorrenciaRestricao = New OcorrenciaRestricao

        Try
            Dim sb As Text.StringBuilder = New Text.StringBuilder

            ' Text values are wrapped in single quotes, while AtInat_ocr and Num_ocr are written
            ' as bare literals. The WHERE on Num_ocr limits the change to that one occurrence, and
            ' no row changes when that number does not exist.
            sb.Append("UPDATE " & reposOcorrenciaRestricao.QuerySource)

            sb.Append(" SET Descr_ocr = '" & infoOcorrenciaRestricao.Descr_ocr & "'")
            sb.Append(", RecDesp_ocr = '" & infoOcorrenciaRestricao.RecDesp_ocr & "'")
            sb.Append(", AtInat_ocr = " & infoOcorrenciaRestricao.AtInat_ocr)
            sb.Append(" WHERE Num_ocr = " & infoOcorrenciaRestricao.Num_ocr)

            reposOcorrenciaRestricao.ExecuteSql(sb.ToString())

        Catch ex As Exception
            Throw ex
        Finally
            If Not reposOcorrenciaRestricao Is Nothing Then
                reposOcorrenciaRestricao = Nothing
            End If
        End Try

    End Sub

End Class
