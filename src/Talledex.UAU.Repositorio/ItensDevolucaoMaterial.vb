' Gives COM clients, via AutoDual, write and read access to _ItensDevolucaoMaterial: Inserir,
' Alterar and Excluir hand an ItensDevolucaoMaterialInfo to the inherited Insert, Alter and
' Delete, while the key overloads take Item_idm then NumDev_idm. Every method rethrows exceptions
' unchanged.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ItensDevolucaoMaterial
    Inherits _ItensDevolucaoMaterial

    Public Sub Inserir(ByVal info As ItensDevolucaoMaterialInfo)
        Try
            Me.Insert(info)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Public Sub Alterar(ByVal info As ItensDevolucaoMaterialInfo)
        Try
            Me.Alter(info)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Public Sub Excluir(ByVal info As ItensDevolucaoMaterialInfo)
        Try
            Me.Delete(info)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key without an Info object; both keys are Integer, so a swapped Item_idm and
    ''' NumDev_idm would still compile.
    ''' </summary>
    Public Sub Excluir(ByVal Item_idm As Integer, ByVal NumDev_idm As Integer)
        Try
            Me.Delete(Item_idm, NumDev_idm)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same Item_idm, NumDev_idm key order as the delete overload.
    ''' </summary>
    Public Sub ConsultarPorChave(ByVal Item_idm As Integer, ByVal NumDev_idm As Integer)
        Try
            Me.LoadByPrimaryKey(Item_idm, NumDev_idm)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
End Class
