' Lets _CategoriasDeMovFin rows be loaded from caller-built SQL text through IListable or
' loadDefaultView, or as one category by key through ConsultarPorChave. All three fill this same
' instance, and AutoDual exposes the public members to COM.
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CategoriasDeMovFin
    Inherits _CategoriasDeMovFin
    Implements Repositorio.IListable

#Region "IListable"

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    ''' <summary>
    ''' This member is private, so the rows are reached only through an IListable reference.
    ''' </summary>
    Private ReadOnly Property IListable_Registros() As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub
#End Region

#Region "Estrutura"
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Métodos Personalizados"
    ''' <summary>
    ''' Método para consultar uma categoria e carrega-la no objeto
    ''' </summary>
    ''' <param name="codigoCategoria">Código da Categoria</param>
    Public Sub ConsultarPorChave(ByVal codigoCategoria As String)
        Try
            ' Passes the string code straight to LoadByPrimaryKey on this instance. There is no
            ' return value, so callers read the loaded row from this object.
            LoadByPrimaryKey(codigoCategoria)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
