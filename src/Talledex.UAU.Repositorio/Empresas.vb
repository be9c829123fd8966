' Lets IListable consumers list _Empresas rows loaded from raw SQL, and adds a load filtered by
' group code. Each load fills this same object, and QuantidadeRegistros and Registros report its
' RowCount and DefaultView.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Empresas
    Inherits _Empresas
    Implements IListable

    ''' <summary>
    ''' Names of the parameters the company and work selection receives (read by name).
    ''' </summary>
    Public Enum CamposTabela
        ''' <summary>
        ''' With no explicit values these members are numbered 0 to 3 in declaration order, so
        ''' reordering them changes any numeric use.
        ''' </summary>
        blnEmpRH
        strEmpSelecionada
        strCodGrupo
        strPrograma
    End Enum

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return Me.RowCount
        End Get
    End Property
    ''' <summary>
    ''' Private, so callers reach it only through an IListable reference, never through the AutoDual
    ''' class interface.
    ''' </summary>
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub


    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The group code is matched as a string: grupo "01" loads only companies whose CodGrupo_emp is
    ''' exactly "01".
    ''' </summary>
    Public Sub ConsultarEmpresasPorGrupo(ByVal grupo As String)
        Try
            Where.CodGrupo_emp.Value = grupo
            Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
