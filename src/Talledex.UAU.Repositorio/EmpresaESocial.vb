' Looks up, upserts and deletes the EmpresaESocial row for one company code, shadowing the
' inherited methods of the same names. Gravar and Excluir each call ConsultarPorChave first, which
' reloads this object, and branch on whether it returned Nothing.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EmpresaESocial
    Inherits _EmpresaESocial


    Public Shadows Function ConsultarPorChave(ByVal codigoEmpresa As Integer) As EmpresaESocialInfo
        Try
            Where.Empresa_empes.Value = codigoEmpresa
            Query.Load("AND")
            ' A company with no row yields Nothing rather than an empty info object, and callers
            ' branch on that.
            If RowCount <= 0 Then
                Return Nothing
            End If
            Return GetInfoData()
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shadows Function Gravar(ByVal info As EmpresaESocialInfo) As Boolean
        Dim _infoConsulta As New EmpresaESocialInfo

        Try
            _infoConsulta = Me.ConsultarPorChave(info.Empresa_empes)
            ' A missing row means Insert and an existing one means Alter, so saving the same
            ' Empresa_empes twice updates it instead of duplicating it.
            If _infoConsulta Is Nothing Then
                Me.Insert(info)
            Else
                Me.Alter(info)
            End If
            ' Every path that does not throw returns True; failures surface only as exceptions.
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shadows Function Excluir(ByVal info As EmpresaESocialInfo) As Boolean
        Dim _infoConsulta As New EmpresaESocialInfo

        Try
            _infoConsulta = Me.ConsultarPorChave(info.Empresa_empes)
            ' Deleting a company that has no row does nothing and still returns True.
            If Not _infoConsulta Is Nothing Then
                Me.Delete(info)
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
