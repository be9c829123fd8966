' Wraps _FluxoCxEstrutura for COM and adds loadDefaultView. That method fills this instance from
' caller-supplied SQL text via LoadFromSql and rethrows any failure unchanged.
Imports System.Collections.Generic
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports CollectionsSpec = System.Collections.Specialized

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FluxoCxEstrutura
	Inherits _FluxoCxEstrutura

	Public Sub New()
		MyBase.new

	End Sub

    ''' <param name="sql">instrução sql</param>
    Public Sub loadDefaultView(ByVal sql As String)

        Try


            Dim query As String = sql
            Dim list As CollectionsSpec.ListDictionary = Nothing

            ' Runs the text as a plain command with a Nothing parameter list, so nothing is bound
            ' and every value must already be in the SQL.
            Me.LoadFromSql(query, list, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
