' Reads ItensCot_temp rows for one company, work and order number in a COM-visible AutoDual class;
' both query methods send their SQL through loadDefaultView to the inherited LoadFromSql, and the
' IListable members then expose the loaded rows.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensCot_temp
    Inherits _ItensCot_temp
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
    ''' Leaves out rows whose Cotacao_temp is 0; with quotes doubled, empresa 1, obra "A'B",
    ''' numPedido 7 gives Empresa_temp = 1 AND Obra_temp = 'A''B' AND NumPedido_temp = 7.
    ''' </summary>
    Public Sub Consultar(empresa As Short, obra As String, numPedido As Integer)
        loadDefaultView(String.Format(" SELECT * FROM ItensCot_temp WHERE Empresa_temp = {0} AND Obra_temp = '{1}' AND NumPedido_temp = {2} AND Cotacao_temp <> 0 ", empresa, If(obra, "").Replace("'", "''"), numPedido))
    End Sub

    ''' <summary>
    ''' Same three keys as Consultar but keeps rows with any Cotacao_temp, including 0; a Nothing
    ''' obra matches only an empty Obra_temp.
    ''' </summary>
    Public Sub ConsultarItensCotTemp(empresa As Short, obra As String, numPedido As Integer)
        loadDefaultView(String.Format(" SELECT * FROM ItensCot_temp WHERE Empresa_temp = {0} AND Obra_temp = '{1}' AND NumPedido_temp = {2} ", empresa, If(obra, "").Replace("'", "''"), numPedido))
    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

End Class
