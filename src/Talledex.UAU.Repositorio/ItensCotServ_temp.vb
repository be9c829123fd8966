Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual ties the COM layout to member order; add new members at the end.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensCotServ_temp
    Inherits _ItensCotServ_temp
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
            ' Private, so list screens read it only through IListable.
            Return MyBase.DefaultView
        End Get
    End Property


    ''' <summary>
    ''' Carrega o objeto a acordo com a consulta definida no parâmetro.        
    ''' </summary>
    ''' <remarks>Utilizado para popular uma lista.</remarks>
    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        ' Same load as loadDefaultView but without the rethrow wrapper; both run the text as
        ' given.
        Dim sql As String = query
        MyBase.LoadFromSql(sql)
    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

End Class
