Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' Implements IListable without loadDefaultView, so CarregarConsulta is its only SQL loader.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ItensRequisicaoEstoqueMob
    Inherits _ItensRequisicaoEstoqueMob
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
            ' Private member; callers reach the recordset only via IListable.
            Return MyBase.DefaultView
        End Get
    End Property

    ''' <summary>
    ''' Carrega o objeto a acordo com a consulta definida no parâmetro.        
    ''' </summary>
    ''' <remarks>Utilizado para popular uma lista.</remarks>
    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        ' SQL runs unescaped as passed, and exceptions propagate with no catch.
        Dim sql As String = query
        MyBase.LoadFromSql(sql)
    End Sub

End Class
