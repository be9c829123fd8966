' Holds two COM-visible record classes. ConfigCapVendaEmpresa loads by company with Padrao_ccve
' fixed at 1, and ConfigCapVendaGrupoDeEmpresa loads either by group code or from raw SQL text.
' Each filtered load sets its Where values first and then calls Query.Load with "AND".
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigCapVendaEmpresa
    Inherits _ConfigCapVendaEmpresa

    Public Sub ConsultarConfigPadrao(empresa As Short)

        Try

            ' Preparar comando para pegar a configuração padrão: 
            Me.Where.Empresa_ccve.Value = empresa
            ' The company filter and this fixed value are both set before Query.Load runs.
            Me.Where.Padrao_ccve.Value = 1

            Me.Query.Load("AND")

        Catch ex As Exception
            Throw
        End Try

    End Sub
End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigCapVendaGrupoDeEmpresa
    Inherits _ConfigCapVendaGrupoDeEmpresa

    Public Sub loadDefaultView(sql As String)
        Try

            Dim query As String = sql

            Dim lista As ListDictionary = Nothing

            Me.LoadFromSql(query, lista, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        Finally

        End Try
    End Sub
    Public Sub ConsultarConfigsPorGrupo(grupo As String)
        Try

            ' Preparar comando para pegar as configurações do grupo
            Me.Where.CodGrpEmp_ccvge.Value = grupo
            ' Only the group code is set here, with no Padrao filter as in ConfigCapVendaEmpresa.
            Me.Query.Load("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
