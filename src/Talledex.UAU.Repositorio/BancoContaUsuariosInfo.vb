' Holds one set of _BcoCont values in six auto-properties with no Nullable backing, so unset
' properties read as their type defaults rather than throwing. ColumnNames creates its
' _BancoContaUsuarios.BancoContaUsuariosColumnNames object on first use and returns the cached one
' afterwards.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class BancoContaUsuariosInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes the values in the same order as the properties below and assigns each one through its
    ''' property.
    ''' </summary>
    Public Sub New(Empresa_BcoCont As Short, Conta_BcoCont As String, Banco_BcoCont As Short, Usuario_BcoCont As String, UsrCAd_BcoCont As String, DataCad_BcoCont As Date)
        Me.Empresa_BcoCont = Empresa_BcoCont
        Me.Conta_BcoCont = Conta_BcoCont
        Me.Banco_BcoCont = Banco_BcoCont
        Me.Usuario_BcoCont = Usuario_BcoCont
        Me.UsrCAd_BcoCont = UsrCAd_BcoCont
        Me.DataCad_BcoCont = DataCad_BcoCont
    End Sub

    Public Overridable Property Empresa_BcoCont() As Short

    Public Overridable Property Conta_BcoCont() As String

    Public Overridable Property Banco_BcoCont() As Short

    Public Overridable Property Usuario_BcoCont() As String

    Public Overridable Property UsrCAd_BcoCont() As String

    Public Overridable Property DataCad_BcoCont() As Date


    Private col As _BancoContaUsuarios.BancoContaUsuariosColumnNames
    ''' <summary>
    ''' col is Nothing until the first call, then holds the single instance that every later call
    ''' returns.
    ''' </summary>
    Public Function ColumnNames() As _BancoContaUsuarios.BancoContaUsuariosColumnNames
        If col Is Nothing Then
            col = New _BancoContaUsuarios.BancoContaUsuariosColumnNames
        End If
        Return col
    End Function

End Class
