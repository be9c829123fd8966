' Wraps the inherited insert, update, delete and key lookup of _AcordoCorporativoObrasExcluidas,
' whose lookup key is Empresa, NumAc and Obra. Unlike AcordoCorporativo and its other agreement
' classes, Inserir here returns nothing.
Imports Talledex.UAU.DAL
Imports UAUADODB

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcordoCorporativoObrasExcluidas
    Inherits _AcordoCorporativoObrasExcluidas

#Region "Métodos de Acesso a Dados"

    Public Sub Inserir(ByVal info As AcordoCorporativoObrasExcluidasInfo)
        Try
            Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alterar(ByVal info As AcordoCorporativoObrasExcluidasInfo)
        Try
            Alter(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Excluir(ByVal info As AcordoCorporativoObrasExcluidasInfo)
        Try
            Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The public parameter order is empresa, obra, NumAc. The inherited Delete receives empresa,
    ''' NumAc, obra, the same order Consultar passes to LoadByPrimaryKey. Keep this mapping in step
    ''' if either signature changes, since the order is the only thing that keeps the values in
    ''' their right columns.
    ''' </summary>
    Public Sub Excluir(ByVal empresa As Short, ByVal obra As String, ByVal NumAc As Integer)
        Try
            Delete(empresa, NumAc, obra)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Consultar(ByVal Empresa As Short, ByVal NumAc As Integer, ByVal Obra As String)
        Try
            LoadByPrimaryKey(Empresa, NumAc, Obra)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub loadDefaultView(ByVal sql As String)

        Try

            LoadFromSql(sql)

        Catch ex As Exception

            Throw

        End Try

    End Sub


#End Region

End Class
