' Wraps the EmpresaESocial data object for COM callers. The two lookups fill a new instance
' through its Where filters and Query.Load("AND"). Insert, alter and delete each use a short-lived
' instance released by Using. Two reflection helpers work on EmpresaESocialInfo: one copies
' non-null columns into a new info, the other reports whether any column other than the alteration
' date and user differs. No state is kept between calls.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerEmpresaESocial
    Implements IDisposable

    Public Function ConsultarEmpresaESocialPorClassificacaoTributaria(ByVal codClassTrib As String) As EmpresaESocial
        Dim empresaESocial As New EmpresaESocial

        Try
            With empresaESocial
                .Where.CodClasTributaria_empes.Value = codClassTrib
                .Where.TipoClasTributaria_empes.Value = 1
                ' Both filters are combined with AND, so only rows matching the classification
                ' code and a type value of 1 are loaded.
                .Query.Load("AND")
            End With

            ' The loaded instance goes to the caller undisposed, so the caller is responsible for
            ' it, unlike in the write methods.
            Return empresaESocial
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarEmpresaESocial(ByVal empresa As Integer) As EmpresaESocial
        Dim empresaESocial As New EmpresaESocial

        Try
            With empresaESocial
                .Where.Empresa_empes.Value = empresa
                .Query.Load("AND")
            End With

            Return empresaESocial
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirEmpresaESocial(ByVal infoEmpresaESocial As EmpresaESocialInfo)
        Try
            Using empresaESocial As New EmpresaESocial
                Call empresaESocial.Insert(infoEmpresaESocial)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AlterarEmpresaESocial(ByVal infoEmpresaESocial As EmpresaESocialInfo)
        Try
            Using empresaESocial As New EmpresaESocial
                Call empresaESocial.Alter(infoEmpresaESocial)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirEmpresaESocial(ByVal infoEmpresaESocial As EmpresaESocialInfo)
        Try
            Using empresaESocial As New EmpresaESocial
                Call empresaESocial.Delete(infoEmpresaESocial)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ReplicarDados(ByVal empresaInfo As EmpresaESocialInfo) As EmpresaESocialInfo
        Try
            Dim empresaESocialInfoRet As New EmpresaESocialInfo
            Dim campo As String

            ' Each public property name is used as a column name, and null columns are skipped so
            ' the copy keeps its own defaults for them.
            For Each p As Reflection.PropertyInfo In empresaInfo.GetType.GetProperties
                campo = p.Name

                If Not empresaInfo.IsColumnNull(campo) Then
                    empresaESocialInfoRet.SetValueColumn(campo, empresaInfo.GetValueColumn(campo))
                End If
            Next

            Return empresaESocialInfoRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function VerificaSeAlterou(ByVal infoOrigem As EmpresaESocialInfo, ByVal infoComparacao As EmpresaESocialInfo) As Boolean
        Try
            Dim campo As String
            ' Audit columns are excluded so a change only to these fields does not count as an
            ' alteration.
            Dim arrColumnsIgnorar() As String = {"DataAlt_empes", "UsrAlt_empes"}

            For Each p As Reflection.PropertyInfo In infoOrigem.GetType.GetProperties
                campo = p.Name

                If Not System.Linq.Enumerable.Contains(arrColumnsIgnorar, campo) Then
                    ' And binds tighter than Or here, so this is true when the values differ or
                    ' exactly one of them is Nothing; the first such column returns True.
                    If infoOrigem.GetValueColumn(campo) <> infoComparacao.GetValueColumn(campo) Or _
                       IsNothing(infoOrigem.GetValueColumn(campo)) And Not IsNothing(infoComparacao.GetValueColumn(campo)) Or _
                       Not IsNothing(infoOrigem.GetValueColumn(campo)) And IsNothing(infoComparacao.GetValueColumn(campo)) Then
                        Return True
                    End If
                End If
            Next

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' No resources are held, so disposing only suppresses finalization.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
