' Keeps two menu tables, ItemMenuModuloEmpresa and CtrMnu, through their repository collection
' classes. Insert helpers create one collection and call Insert for each list element in order.
' Query helpers call LoadAll and return the filled collection. Delete helpers run an unfiltered
' DELETE over the whole table. MontaInfoItemMenuModuloEmpresaCripto builds an item whose two menu
' names pass through the same routine that Criptografar wraps, so those names are stored in
' encrypted form. ComClass exposes the public members to COM clients.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Utils

<ComClass()>
Public Class GerItemMenuModuloEmpresa

#Region "ItemMenuModuloEmpresa"
    ''' <summary>
    ''' Each element is inserted on its own. If one Insert throws, the loop stops, and rows inserted
    ''' for earlier elements are not undone here. An empty list does nothing, while a Nothing list
    ''' fails at the For Each.
    ''' </summary>
    Public Sub InserirItemsMenuModuloEmpresa(ByVal lista As List(Of ItemMenuModuloEmpresaInfo))
        Dim item As ItemMenuModuloEmpresaInfo
        Try
            Dim itemMenuModuloEmpresaCol = New ItemMenuModuloEmpresa
            For Each item In lista
                itemMenuModuloEmpresaCol.Insert(item)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub InserirItemMenuModuloEmpresa(ByVal info As ItemMenuModuloEmpresaInfo)
        Try
            Dim item As New ItemMenuModuloEmpresa
            item.Insert(info)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The collection is returned already loaded, so callers read its rows directly without calling
    ''' LoadAll again.
    ''' </summary>
    Public Function ConsultarItemMenuModuloEmpresa() As ItemMenuModuloEmpresa
        Try
            Dim itemMenuModuloEmpresaCol As New ItemMenuModuloEmpresa
            itemMenuModuloEmpresaCol.LoadAll()
            Return itemMenuModuloEmpresaCol
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Only the two menu names are encrypted, and the module number is copied unchanged. Callers
    ''' comparing stored names must therefore compare encrypted forms.
    ''' </summary>
    Public Function MontaInfoItemMenuModuloEmpresaCripto(ByVal NumMod_ItemMnuModEmp As Byte, ByVal NomeMenuPai_ItemMnuModEmp As String, ByVal NomeMenu_ItemMnuModEmp As String) As ItemMenuModuloEmpresaInfo
        Dim itemInfo As New ItemMenuModuloEmpresaInfo
        itemInfo.NumMod_ItemMnuModEmp = NumMod_ItemMnuModEmp
        itemInfo.NomeMenuPai_ItemMnuModEmp = Criptografar(NomeMenuPai_ItemMnuModEmp)
        itemInfo.NomeMenu_ItemMnuModEmp = Criptografar(NomeMenu_ItemMnuModEmp)

        Return itemInfo
    End Function

    Public Sub DeletaTodosItemMenuModuloEmpresa()
        Try
            Dim mnuModEmpCol As New ItemMenuModuloEmpresa
            ' Has no WHERE clause, so every item row is removed regardless of module.
            Dim sql As String = " DELETE FROM ItemMenuModuloEmpresa "
            mnuModEmpCol.ExecuteSql(sql)
        Catch ex As Exception
            Throw ex
        Finally
            GC.WaitForPendingFinalizers()
            GC.SuppressFinalize(Me)
        End Try
    End Sub
#End Region

#Region "CtrMnu"
    Public Sub InserirMenusModulo(ByVal lista As List(Of CtrMnuInfo))
        Dim item As CtrMnuInfo
        Try
            Dim ctrMnuCol = New CtrMnu
            For Each item In lista
                ctrMnuCol.Insert(item)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function ConsultarMenusModulos() As CtrMnu
        Try
            Dim ctrMnuCol As New CtrMnu
            ctrMnuCol.LoadAll()
            Return ctrMnuCol
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub DeletaTodosMenuModulos()
        Try
            Dim ctrMnuCol As New CtrMnu
            ' Has no WHERE clause, so every CtrMnu row is removed.
            Dim sql As String = " DELETE FROM CtrMnu "
            ctrMnuCol.ExecuteSql(sql)
        Catch ex As Exception
            Throw ex
        Finally
            GC.WaitForPendingFinalizers()
            GC.SuppressFinalize(Me)
        End Try
    End Sub
#End Region

    Public Overloads Function Descriptografar(ByVal valor As String) As String
        Try
            Return UAU.Utils.Criptografia.DescriptografarSenhaUAU(valor)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Overloads Function Criptografar(ByVal valor As String) As String
        Try
            Return UAU.Utils.Criptografia.CriptografaSenhaUAU(valor)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
