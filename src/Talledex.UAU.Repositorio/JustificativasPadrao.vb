Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' Serves list screens through IListable; loadDefaultView and CarregarConsulta both load raw
''' SQL.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class JustificativasPadrao
    Inherits _JustificativasPadrao
    Implements IListable

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub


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
            ' Private, so list screens reach it only through the IListable interface.
            Return MyBase.DefaultView
        End Get
    End Property


    ''' <summary>
    ''' Carrega o objeto a acordo com a consulta definida no parâmetro.        
    ''' </summary>
    ''' <remarks>Utilizado para popular uma lista.</remarks>
    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        ' Runs the caller's SQL unchanged, with no wrapper, so errors go straight up.
        Dim sql As String = query
        MyBase.LoadFromSql(sql)
    End Sub
End Class
