Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual builds the COM interface from member order, so adding or reordering public members
''' changes it for early-bound clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensCotacao
    Inherits _ItensCotacao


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
            ' Private, so callers can reach the recordset only through an IListable reference.
            Return MyBase.DefaultView
        End Get
    End Property


    ''' <summary>
    ''' Carrega o objeto a acordo com a consulta definida no parâmetro.        
    ''' </summary>
    ''' <remarks>Utilizado para popular uma lista.</remarks>
    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        ' The query runs exactly as given, with no escaping and no try block.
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

    ''' <summary>
    ''' All four filters must match together; CondPag is a Byte, so only 0 to 255 fit.
    ''' </summary>
    Public Sub ConsultarItemCotPorEmpresaCotacaoCondPagEForn(ByVal intEmpresa As Short, ByVal intNumCot As Integer,
                                           ByVal intCodForn As Integer, ByVal bytCondPag As Byte)
        Try
            Me.Where.Empresa_item.Value = intEmpresa
            Me.Where.NumCot_item.Value = intNumCot
            Me.Where.CodForn_item.Value = intCodForn
            Me.Where.CondPag_item.Value = bytCondPag

            ' Uses the four Where values set just above.
            MyBase.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
