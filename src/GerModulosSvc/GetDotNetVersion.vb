Imports Microsoft.Win32

''' <summary>
''' Classe responsável por identificar versão do .net framework instalado
''' </summary>
Public Class GetDotNetVersion

    ''' <summary>
    ''' Função responsável por comparar se a versão do framework instalado é maior ou igual a runtime
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    Public Shared Function VersaoFrameWorkValida(value As String) As Boolean
        Try
            ' Versions are compared part by part. A missing part, or a version that is not found,
            ' counts as 0. An equal value counts as valid.
            Return CompararVersoes(GetVersaoFrameWorkValida(), If(value, "")) >= 0
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Função responsável por buscar a última versão .Net framework instalado na máquina
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetVersaoFrameWorkValida() As String
        Try
            ' Reads the Release value under v4\Full in the default registry view. A missing key or
            ' value, or any error, gives "".
            Using ndpKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.[Default]).OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\")
                If ndpKey IsNot Nothing AndAlso ndpKey.GetValue("Release") IsNot Nothing Then
                    Return CheckFor45PlusVersion(CInt(ndpKey.GetValue("Release")))
                Else
                    Return ""
                End If
            End Using
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Thresholds are tested from highest to lowest, so the first match is the newest version, and
    ''' new entries must keep that order. Anything below the lowest threshold returns "".
    ''' </summary>
    Private Shared Function CheckFor45PlusVersion(releaseKey As Integer) As String
        If releaseKey >= 528040 Then
            Return "4.8 or later"
        End If
        If releaseKey >= 461808 Then
            Return "4.7.2 or later"
        End If
        If releaseKey >= 461308 Then
            Return "4.7.1"
        End If
        If releaseKey >= 460798 Then
            Return "4.7"
        End If

        If releaseKey >= 394802 Then
            Return "4.6.2"
        End If
        If releaseKey >= 394254 Then
            Return "4.6.1"
        End If
        If releaseKey >= 393295 Then
            Return "4.6"
        End If

        If releaseKey >= 379893 Then
            Return "4.5.2"
        End If
        If releaseKey >= 378675 Then
            Return "4.5.1"
        End If
        If releaseKey >= 378389 Then
            Return "4.5"
        End If
        ' This code should never execute. A non-null release key should mean
        ' that 4.5 or later is installed.
        Return ""
    End Function

End Class
