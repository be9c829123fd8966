' Wraps _FechaFiscal for COM and adds loadDefaultView. That method fills this instance from
' caller-supplied SQL text via LoadFromSql and rethrows any error unchanged.
Imports System.Collections.Generic
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports CollectionsSpec = System.Collections.Specialized

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FechaFiscal
    Inherits _FechaFiscal


    Public Sub New()
        MyBase.New

    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try

            Dim query As String = sql
            Dim list As CollectionsSpec.ListDictionary = Nothing

            ' The list is Nothing, so no parameters are bound and the text must be complete.
            Me.LoadFromSql(query, list, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
