' Adapts two inherited repositories, _Obras and _ObrUsr, to IListable. Both map the interface the
' same way: the record count is RowCount, the recordset is DefaultView, and CarregarConsulta runs
' caller SQL as a plain text command. A caller must load rows first, either through
' CarregarConsulta or through Obras.loadDefaultView, before the count or the recordset mean
' anything.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Obras
   Inherits _Obras
   Implements IListable


   ''' <summary>
   ''' Names of the parameters the company and work selection receives (read by name).
   ''' </summary>
   Public Enum CamposTabela
     FiltroCodEmpresas
   End Enum

   Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
     Get
       Return RowCount
     End Get
   End Property


   ''' <summary>
   ''' Private, so the recordset is reachable only through an IListable reference and stays off this
   ''' class's own COM interface.
   ''' </summary>
   Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
     Get
       Return DefaultView
     End Get
   End Property

   Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
     ' adCmdText makes ADO run the string as SQL rather than as a table or procedure name; Nothing
     ' means no parameters are bound.
     LoadFromSql(query, Nothing, CommandTypeEnum.adCmdText)
   End Sub

   Public Sub loadDefaultView(ByVal sql As String)

     Try
       LoadFromSql(sql)

     Catch ex As Exception
       Throw
     End Try

   End Sub

End Class

 ''' <summary>
 ''' Mirrors the IListable mapping of Obras, without the enum or loadDefaultView.
 ''' </summary>
 <ClassInterface(ClassInterfaceType.AutoDual)>
 Public Class ObrUsr
   Inherits _ObrUsr
   Implements IListable


   Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
     Get
       Return RowCount
     End Get
   End Property


   Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
     Get
       Return DefaultView
     End Get
   End Property

   Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
     LoadFromSql(query, Nothing, CommandTypeEnum.adCmdText)
   End Sub

 End Class
