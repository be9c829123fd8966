' Wraps the _ExcedenteMed entity for COM with an AutoDual interface. Its only addition is
' loadDefaultView, which fills this instance from caller-supplied SQL text through LoadFromSql.
Imports System.Collections.Generic
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports CollectionsSpec = System.Collections.Specialized

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ExcedenteMed
    Inherits _ExcedenteMed

    Public Sub New()
        MyBase.New()

    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try


            Dim query As String = sql
            Dim list As CollectionsSpec.ListDictionary = Nothing

            ' The parameter list is Nothing, so any values must already be inside the SQL text.
            Me.LoadFromSql(query, list, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
