Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' Dual COM interface; keep member order stable, because early-bound clients depend on it.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class JornadaTrabalhoEmp
    Inherits _JornadaTrabalhoEmp
    Implements IListable

    ''' <summary>
    '''  Informa quantos registros a classe possui.
    ''' </summary>
    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property

    ''' <summary>
    '''  Obtem os registros do recordset.
    ''' </summary>
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            ' Private implementation, visible to callers only as IListable.Registros.
            Return MyBase.DefaultView
        End Get
    End Property

    ''' <summary>
    ''' Carrega o objeto a acordo com a consulta definida no parâmetro.        
    ''' </summary>
    ''' <remarks>Utilizado para popular uma lista.</remarks>
    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Dim sql As String = query
        MyBase.LoadFromSql(sql)
    End Sub
    ''' <summary>
    ''' Public parameterless constructor, which COM activation requires.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub


    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Takes empresa as Integer, while other classes here take it as Short.
    ''' </summary>
    Public Sub CarregarPorEmpresa(empresa As Integer)
        Try
            ' The reset comes first; placed after the assignment, it would also clear the
            ' company filter.
            Me.Where.WhereClauseReset()
            Me.Where.CodEmp_JorTrEmp.Value = empresa

            ' Loads only rows whose CodEmp_JorTrEmp equals the given company.
            MyBase.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
