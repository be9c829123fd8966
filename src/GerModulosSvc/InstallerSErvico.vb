Imports System.Configuration.Install

''' <summary>
''' Esta Classe é igual ao InstallerSErviço, mas ela fica isolada em seu próprio AppDomain.
''' Assim quando unload o AppDomain, ele desabilita a atualização do Arquivo da Biblioteca UniUAU
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class InstallerSErvico
    Inherits MarshalByRefObject

    Public Sub Instalar(ByVal NomeArquivoExe As String)
        Using ai As AssemblyInstaller = New AssemblyInstaller(NomeArquivoExe, Nothing)
            ai.UseNewContext = True
            ai.Install(Nothing)
            ai.Commit(Nothing)
        End Using
    End Sub

    Public Sub Desinstalar(ByVal NomeArquivoExe As String)
        Using ai As AssemblyInstaller = New AssemblyInstaller(NomeArquivoExe, Nothing)
            Try
                ai.Uninstall(Nothing)
            Catch
                Throw
            End Try
        End Using
    End Sub
End Class
