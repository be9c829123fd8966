' Lets _CapRhEmpresa rows be loaded from caller-built SQL text, either through
' IListable.CarregarConsulta or through loadDefaultView, and both feed the same LoadFromSql.
' AutoDual exposes the public members to COM.
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CapRhEmpresa
    Inherits _CapRhEmpresa
    Implements Repositorio.IListable

#Region "IListable"

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    ''' <summary>
    ''' This member is private, so the rows are reached only through an IListable reference and are
    ''' not on the COM class interface.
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

End Class
