' Gives _VinculoEstoqueSIMob the IListable contract: loading by SQL, a row count, and DefaultView
' as the record set. It also adds a lookup that returns one requisition's rows as
' VinculoEstoqueSIMobInfo objects.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports System

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VinculoEstoqueSIMob
    Inherits _VinculoEstoqueSIMob
    Implements IListable

#Region "Métodos complementares"
    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub

    ''' <summary>
    ''' The lookup works on a fresh instance rather than Me, so rows already loaded here stay
    ''' untouched. The list is built inside Using, before that instance is disposed, and callers
    ''' receive it typed as Object.
    ''' </summary>
    Public Function RetornaListagemVinculoSiPorRequisicao(ByVal NumeroRequisicao As Integer)
        Dim retorno As Object
        Try
            Using lista = New VinculoEstoqueSIMob()
                lista.Where.NumReqEst_reitensSi.Value = NumeroRequisicao
                lista.Query.Load("AND")

                retorno = lista.ToList(Of VinculoEstoqueSIMobInfo)()
            End Using
        Catch ex As Exception
            Throw ex
        End Try

        Return retorno
    End Function

    ''' <summary>
    ''' This property is Private, so callers reach it only by going through IListable.
    ''' </summary>
    Private ReadOnly Property Registros() As Talledex.UAU.DAL.UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property
#End Region
End Class
