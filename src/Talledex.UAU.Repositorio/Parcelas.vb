' Adapts _Parcelas to IListable, with RowCount as the count and DefaultView as the recordset. Rows
' load either through CarregarConsulta, as a plain text command, or through loadDefaultView, which
' uses the one-argument LoadFromSql. The public parameterless constructor lets COM create
' instances.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Parcelas
	Inherits _Parcelas
	Implements IListable

	Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
		Get
			Return RowCount
		End Get
	End Property

	''' <summary>
	''' Private, so the recordset is reachable only through an IListable reference.
	''' </summary>
	Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
		Get
			Return DefaultView
		End Get
	End Property

	Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
		LoadFromSql(query, Nothing, CommandTypeEnum.adCmdText)
	End Sub


   Public Sub New()
   End Sub
   Public Sub loadDefaultView(ByVal sql As String)

     Try
       LoadFromSql(sql)

     Catch ex As Exception
       Throw
     End Try

   End Sub
 End Class
