Imports System
Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' Classe responsável por registrar e desregistrar arquivos 
''' dll no sistema e carregar informações das mesmas. 
''' Desta classe herdam todos que precisam registrar DLLs. 
''' </summary>
''' <remarks></remarks>
Public Class DLLRegister
    ''' <summary>
    ''' LoadLibraryA takes an ANSI path, and module handles are held as IntPtr.
    ''' </summary>
    Private Declare Function GetLastError Lib "kernel32" () As Long
    Private Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr
    Private Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As IntPtr) As Long
    Private Const FORMAT_MESSAGE_FROM_SYSTEM As Integer = &H1000
    Private Const MAX_MESSAGE_LENGTH As Integer = &H200

    ' Verifica se a DLL Informada está registrada no sistema
    Public Shared Function IsDLLAvailable(ByVal [DllFilename] As String) As Boolean
        Dim lhModule As IntPtr
        Try
            'Executa LoadLibrary (API Windows)
            'para verificar se a DLL está registrada ou não
            lhModule = LoadLibrary(DllFilename)

            ' This only checks that LoadLibrary can load the file; the registry is not consulted.
            ' Any non-null handle counts as success, and a FreeLibrary failure still returns True.
            If lhModule <> IntPtr.Zero Then
                ' Sucesso 
                '  - Libera uma instância da Library LoadLibrary
                Try
                    FreeLibrary(lhModule)
                Catch ex As Exception

                Finally
                    '  -- DLL Registrada
                    IsDLLAvailable = True
                End Try

            Else
                IsDLLAvailable = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub RegistrarDll(ByVal AssemblyARegistrar As System.Reflection.Assembly)

        Dim regAsm As New System.Runtime.InteropServices.RegistrationServices
        Try
            ' SetCodeBase writes the assembly's file path into the registry, so COM can locate it
            ' outside the GAC.
            regAsm.RegisterAssembly(AssemblyARegistrar, System.Runtime.InteropServices.AssemblyRegistrationFlags.SetCodeBase)
        Catch ex As System.Exception
            Throw ex

        End Try
    End Sub

    Public Sub RegistrarDll(ByVal CAminhoDLL As String)
        Dim vAssembly As Reflection.Assembly
        Dim existe As Boolean

        existe = My.Computer.FileSystem.FileExists(CAminhoDLL)
        If existe Then
            Try
                vAssembly = Reflection.Assembly.LoadFile(CAminhoDLL)
                RegistrarDll(vAssembly)
            Catch ex As Exception
                Throw ex
            End Try
        Else
            ' A missing file raises ArgumentNullException, with the path given as the parameter
            ' name.
            Throw New ArgumentNullException(CAminhoDLL, "O arquivo DLL informado não foi encontrado.")
        End If
    End Sub

    Public Sub DesregistrarDll(ByVal AssemblyARegistrar As System.Reflection.Assembly)
        Dim regAsm As New System.Runtime.InteropServices.RegistrationServices
        Try
            regAsm.UnregisterAssembly(AssemblyARegistrar)
        Catch ex As System.ApplicationException
            Throw ex
        End Try
    End Sub

    Public Sub DesregistrarDll(ByVal CAminhoDLL As String)
        Dim vAssembly As Reflection.Assembly
        Dim existe As Boolean

        existe = My.Computer.FileSystem.FileExists(CAminhoDLL)
        If existe Then
            Try
                vAssembly = Reflection.Assembly.LoadFile(CAminhoDLL)
                DesregistrarDll(vAssembly)
            Catch ex As Exception
                Throw ex
            End Try
        Else
            Throw New ArgumentNullException(CAminhoDLL, "O arquivo DLL informado não foi encontrado.")
        End If
    End Sub

End Class
