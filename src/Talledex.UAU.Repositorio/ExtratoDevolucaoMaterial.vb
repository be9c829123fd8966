' Adds insert, alter, delete and key-lookup methods over the _ExtratoDevolucaoMaterial entity,
' each forwarding to one inherited call, plus a loader for raw SQL. Every Try here only rethrows
' with a bare Throw. That keeps the original exception and stack trace, so each failure reaches
' the caller unchanged.
Imports System.Collections.Generic
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports CollectionsSpec = System.Collections.Specialized

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ExtratoDevolucaoMaterial
    Inherits _ExtratoDevolucaoMaterial

    Public Sub New()
        MyBase.New

    End Sub


    ''' <summary>
    ''' Returns whatever Int32 the inherited Insert yields for the row described by info.
    ''' </summary>
    Public Function Inserir(ByVal info As ExtratoDevolucaoMaterialInfo) As Int32

        Try
            Return Insert(info)
        Catch ex As Exception
            Throw
        End Try

    End Function


    Public Sub Alterar(ByVal info As ExtratoDevolucaoMaterialInfo)

        Try
            Alter(info)
        Catch ex As Exception
            Throw
        End Try

    End Sub


    Public Sub Excluir(ByVal info As ExtratoDevolucaoMaterialInfo)

        Try
            Delete(info)
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Deletes by the Num_edm key alone, unlike the overload above, which takes the whole info
    ''' object.
    ''' </summary>
    Public Sub Excluir(ByVal Num_edm As Int32)

        Try
            Delete(Num_edm)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Can delete many rows: every row whose NumDev_edm equals the argument matches. The filter
    ''' goes on Where and is run by DeleteFromQuery, with conditions joined by AND.
    ''' </summary>
    Public Sub ExcluirPorNumeroDevolucao(ByVal numeroDevolucao As Int32)

        Try
            Me.Where.NumDev_edm.Value = numeroDevolucao
            Me.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads the row into this instance instead of returning it, so read the result from this
    ''' object afterwards.
    ''' </summary>
    Public Sub ConsultarPorChave(ByVal Num_edm As Int32)

        Try
            LoadByPrimaryKey(Num_edm)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try


            Dim query As String = sql
            Dim list As CollectionsSpec.ListDictionary = Nothing

            Me.LoadFromSql(query, list, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
