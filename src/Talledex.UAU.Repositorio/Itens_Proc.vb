Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class Itens_Proc
    Inherits _Itens_Proc
    Implements IListable

    ''' <summary>
    '''  Informa quantos registros a classe possui.
    ''' </summary>
    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            ' Passes the base RowCount through unchanged to list screens.
            Return MyBase.RowCount
        End Get
    End Property

    ''' <summary>
    '''  Obtem os registros do recordset.
    ''' </summary>
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            ' Private, so the recordset is exposed only through IListable.
            Return MyBase.DefaultView
        End Get
    End Property


    ''' <summary>
    ''' Carrega o objeto a acordo com a consulta definida no parâmetro.        
    ''' </summary>
    ''' <remarks>Utilizado para popular uma lista.</remarks>
    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        ' Same effect as loadDefaultView; the query text is used unchanged.
        Dim sql As String = query
        MyBase.LoadFromSql(sql)
    End Sub
    ''' <summary>
    ''' Public parameterless constructor; COM clients can create only classes that have one.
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
End Class
