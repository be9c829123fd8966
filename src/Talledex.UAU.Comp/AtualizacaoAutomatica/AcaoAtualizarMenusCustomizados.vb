' Refreshes the custom-module menu data in UAU from the site, keyed by the company code stored in
' the general configuration. When a code is configured, it replaces all company menu-item
' permissions with the ones the site returns for that company. It then replaces all module menus
' with the site's full list. Each replacement deletes everything first and is skipped when the
' site returns no rows. Menu names are encrypted before insertion.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Utils

Namespace AtualizacaoAutomatica
Public Class AcaoAtualizarMenusCustomizados
    Inherits AcaoAtualizacaoAutomatica


    Public Overrides ReadOnly Property Descricao() As String
        Get
            Return "Atualizar menus customizados nos quais a empresa tem acesso!"
        End Get
    End Property


    Public Overrides Sub IniciarAcao()
        Dim cfgUAU As New GerConfiguracoesUAU
        Dim numEmpres As String

        Try
            OnExecutandoAcao("Consultando o número da empresa ... ")
            ' -1 is passed as the third argument and checked below. A result equal to -1 marks a
            ' company that is not linked to the site, and nothing is changed.
            numEmpres = cfgUAU.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", -1)
            If numEmpres <> -1 Then

                'Buscando itens de menu de módulos customizados que a empresa tem acesso:
                OnExecutandoAcao("Consultando todos os menus de módulos customizados que a empresa tem acesso... ")
                ' Uses the first entry of SuporteNetSite.AtuAutomatica and the first table of the
                ' DataSet it returns.
                Dim tabMenusModuloEmpresa As DataTable = SuporteNetSite.AtuAutomatica(0).BuscarMenusModuloEmpresa(numEmpres).Tables(0)

                ' An empty site list leaves the existing permissions untouched instead of deleting
                ' them.
                If tabMenusModuloEmpresa.Rows.Count <> 0 Then
                    'Deletando todas as permissões de itens de menu de módulos customizados para a empresa no uau:
                    OnExecutandoAcao("Removendo todas as permissoes de itens de menu de modulos customizados registrados para a empresa ...")
                    Dim gerItemMenuModuloEmp As New GerItemMenuModuloEmpresa
                    ' Every existing permission is removed before inserting, so afterwards the
                    ' table holds exactly the site's list.
                    gerItemMenuModuloEmp.DeletaTodosItemMenuModuloEmpresa()

                    'Inserindo as permissões de acesso aos itens de menu de módulos customizados nos quais a empresa tem acesso in-loco:
                    Dim listaItensMenuModulo As New List(Of ItemMenuModuloEmpresaInfo)
                    For Each dr As DataRow In tabMenusModuloEmpresa.Rows
                        Dim itemMenuModulo As New ItemMenuModuloEmpresaInfo
                        itemMenuModulo.NumMod_ItemMnuModEmp = dr("NumMod_ItemMnuModEmp")
                        ' Parent and menu names are stored encrypted with the manager's
                        ' Criptografar, while the module number is copied unchanged.
                        itemMenuModulo.NomeMenuPai_ItemMnuModEmp = gerItemMenuModuloEmp.Criptografar(dr("NomeMenuPai_ItemMnuModEmp"))
                        itemMenuModulo.NomeMenu_ItemMnuModEmp = gerItemMenuModuloEmp.Criptografar(dr("NomeMenu_ItemMnuModEmp"))

                        listaItensMenuModulo.Add(itemMenuModulo)
                    Next dr
                    OnExecutandoAcao("Inserindo permissões em itens de menu de modulos customizados para empresa ...")
                    ' Items are collected in the loop and inserted in a single call afterwards.
                    gerItemMenuModuloEmp.InserirItemsMenuModuloEmpresa(listaItensMenuModulo)
                Else
                    OnExecutandoAcao("Nenhum item de menu de modulo customizado configurado para esta empresa!")
                End If

                'Buscando os menus dos módulos:
                Dim tabMenusModulos As DataTable = SuporteNetSite.AtuAutomatica(0).BuscarMenusModulo().Tables(0)

                ' The module-menu refresh runs whether or not the permission refresh above found
                ' any rows.
                If tabMenusModulos.Rows.Count <> 0 Then
                    'Deletando todos os menus dos módulos:
                    OnExecutandoAcao("Removendo todos os menus de modulos registrados ...")
                    Dim gerItemMenuModuloEmp As New GerItemMenuModuloEmpresa
                    gerItemMenuModuloEmp.DeletaTodosMenuModulos()

                    'Inserindo os menus dos módulos:
                    Dim listaMenusModulos As New List(Of CtrMnuInfo)
                    For Each dr As DataRow In tabMenusModulos.Rows
                        Dim menuModulo As New CtrMnuInfo
                        menuModulo.NumMod_ctrmnu = dr("NumMod_ItemMnuMod")
                        ' Module-menu names are encrypted with Criptografia.CriptografaSenhaUAU,
                        ' not with the Criptografar used for the permission names.
                        menuModulo.CodMnu_ctrmnu = Criptografia.CriptografaSenhaUAU(dr("NomeMenu_ItemMnuMod"))

                        listaMenusModulos.Add(menuModulo)
                    Next dr
                    OnExecutandoAcao("Inserindo os menus de modulos ...")
                    gerItemMenuModuloEmp.InserirMenusModulo(listaMenusModulos)

                Else
                    OnExecutandoAcao("Nenhum menu de modulo disponivel!") 'Não há nada a ser atualizado
                End If

            Else
                OnExecutandoAcao("Esta empresa não está vinculada ao site da Talledex e, por isso, não é possível buscar os itens de menu de módulos customizados que ela possui acesso!")
            End If
            ' Reached on every path that does not throw, including an unlinked company and empty
            ' site lists, so all of these count as success.
            OnAcaoFinalizada(True, String.Empty)

        Catch ex As Exception
            ' Exceptions propagate to the caller, so AcaoFinalizada is not raised when this step
            ' fails.
            Throw ex
        Finally
            If cfgUAU IsNot Nothing Then
                cfgUAU = Nothing
            End If
        End Try
    End Sub

End Class
End Namespace
