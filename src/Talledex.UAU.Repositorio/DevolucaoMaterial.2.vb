' Maps Portuguese-named insert, update, delete and key-lookup calls onto the inherited
' _DevolucaoMaterial persistence methods, and loads raw SQL results into this object. Every method
' rethrows with a bare Throw, so failures reach the caller with their original stack trace.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DevolucaoMaterial
    Inherits _DevolucaoMaterial

#Region "IDevolucaoMaterial Members"
    Public Function Inserir(ByVal info As DevolucaoMaterialInfo) As Integer
        Try
            ' The integer that Insert yields is handed back to the caller as is.
            Return Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alterar(ByVal info As DevolucaoMaterialInfo)
        Try
            Alter(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub Excluir(ByVal info As DevolucaoMaterialInfo)
        Try
            ' The flag is set on the caller's own info object before Delete runs. It stays True
            ' even if Delete throws, so check it before reusing that object.
            info.Excluido_devm = True
            Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' This overload passes only the key to Delete and sets no flag on any info object.
    ''' </summary>
    Public Sub Excluir(ByVal Num_dev As Integer)
        Try
            Delete(Num_dev)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Consulta um objeto de DevolucaoMaterial
    ''' </summary>
    Public Sub ConsultarPorChave(ByVal Num_dev As Integer)
        Try
            LoadByPrimaryKey(Num_dev)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
