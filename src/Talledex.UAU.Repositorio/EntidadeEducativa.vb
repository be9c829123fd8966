Imports System.Runtime.InteropServices

''' <summary>
''' Adds a lookup by person code and establishment number to _EntidadeEducativa for COM callers.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EntidadeEducativa
    Inherits _EntidadeEducativa

    ''' <summary>
    ''' Consulta uma entidade educativa cadastrada com o código da pessoa e número de estabelecimento.
    ''' </summary>
    ''' <param name="codigoPessoa">Código da entidade educativa na pessoa.</param>
    ''' <param name="numeroEstabelecimento">Número de estabelecimento da empresa.</param>
    ''' <returns>Informações da entidade educativo.</returns>
    Public Function ConsultarPorPessoa(ByVal codigoPessoa As Integer, ByVal numeroEstabelecimento As Integer) As EntidadeEducativa
        Try
            ' Both person code and establishment number must match.
            Where.CodPes_educ.Value = codigoPessoa
            Where.NumEst_educ.Value = numeroEstabelecimento
            Query.Load("AND")
            ' Returns this same instance, not a new object; callers read the loaded rows from it.
            Return Me
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
