' Makes process records listable through IListable, which reports the row count, hands out the
' loaded rows and loads from SQL. It also loads the records of one company through the Where
' filter. RetornaDescricao builds a "number - description" label for one primary key. It works on
' a fresh instance, so the rows this object already holds are left untouched.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProcessoESocial
    Inherits _ProcessoESocial
    Implements IListable

#Region "Properties"
    ''' <summary>
    ''' Reflects whatever the last load left in the object, so it is zero until a load runs.
    ''' </summary>
    Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return Me.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private, so callers reach it only through the IListable interface; it hands out the object's
    ''' DefaultView.
    ''' </summary>
    Private ReadOnly Property IListable_Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property
#End Region

#Region "Métodos da Interface"
    ''' <summary>
    ''' Loads with no Try block, so failures reach the IListable caller directly.
    ''' </summary>
    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub
#End Region

#Region "Load By"
    Public Sub loadDefaultView(ByVal query As String)
        Try
            Me.LoadFromSql(query)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

    Public Sub CarregarPorEmpresa(ByVal empresa As Integer)

        Try
            ' Reset first so conditions left from an earlier query do not combine with the company
            ' filter.
            Me.Where.WhereClauseReset()
            ' filtrando pela empresa informada
            Me.Where.CodEmp_proce.Value = empresa
            ' carregando os registros do banco 
            Me.Query.Load()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns an empty string when the key is not found or no row is loaded; otherwise
    ''' NumProc_proce 12 with Descricao_proce "Ação" yields "12 - Ação".
    ''' </summary>
    Public Overloads Function RetornaDescricao(ByVal codigoProcesso As Integer) As String

        Try

            ' A separate instance, so loading by key does not replace the rows held by Me.
            Dim oProcesso As New ProcessoESocial
            Dim infoProcesso As String = ""

            With oProcesso
                ' se não encontrou o registro, retorna vazio
                If Not .LoadByPrimaryKey(codigoProcesso) Then Return infoProcesso

                ' se processo foi carregado com sucesso + maior que zero, informações
                If .RowCount > 0 Then
                    infoProcesso = String.Format("{0} - {1}", .NumProc_proce, .Descricao_proce)
                End If

            End With
            ' retorna o resultado pesquisado
            Return infoProcesso

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
