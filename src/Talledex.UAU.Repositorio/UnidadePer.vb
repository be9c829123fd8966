' Lets _UnidadePer be used through IListable and supplies join table names in the nested Entities
' class. CarregarConsulta and loadDefaultView both pass a SQL string to the inherited LoadFromSql.
' Afterwards, Registros returns DefaultView and QuantidadeRegistros returns RowCount.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidadePer
    Inherits _UnidadePer
    Implements IListable

    ''' <summary>
    ''' Names of the tables that queries on UnidadePer join, as Joins.Add takes them.
    ''' </summary>
    <ComVisible(False)>
    Public Class Entities
        ''' <summary>
        ''' These are constants, so callers pass the names as compile-time strings. The
        ''' ComVisible(False) attribute on Entities keeps this nested class out of what COM clients
        ''' see.
        ''' </summary>
        Public Const Empresas As String = "Empresas"
        Public Const Obras As String = "Obras"
        Public Const PlanProd As String = "PlanProd"
        Public Const ObraBlocoEtapa As String = "ObraBlocoEtapa"
    End Class

    ''' <summary>
    ''' Private, so Registros can be reached only through an IListable reference, not through
    ''' UnidadePer's own COM interface.
    ''' </summary>
    Private ReadOnly Property PrivateRegistros() As UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property
    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub


    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Has the same effect as CarregarConsulta, since the Catch only rethrows with Throw and keeps
    ''' the original stack trace.
    ''' </summary>
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public ReadOnly Desc_emp As String
    Public ReadOnly Descricao_psc As String
End Class
