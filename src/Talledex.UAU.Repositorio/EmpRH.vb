' Lets IListable consumers list _EmpRH rows. It also adds a query for companies whose
' EnviarESocial_erh is True and whose joined EmpresaESocial row has TipoAmbF1_empes equal to 2.
' That query fills this same object, and the list properties read its RowCount and DefaultView.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EmpRH
    Inherits _EmpRH
    Implements IListable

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

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub CarregarEmpresasESocialFase1()
        Try
            Dim emp As New EmpresaESocial
            Where.WhereClauseReset()
            Joins.Add(GetType(EmpresaESocial).Name)
            ' The join entry is looked up by the type name just added, and its Empresa_erh column
            ' is matched against Empresa_empes on the EmpresaESocial side.
            Joins.Item(GetType(EmpresaESocial).Name).Empresa_erh.JoinColumn = "Empresa_empes"

            emp.Where.TipoAmbF1_empes.Value = 2 'ambiente de produção
            ' The condition is built on a separate EmpresaESocial instance and handed to this
            ' Query. The joined table's column then joins the AND filter alongside
            ' EnviarESocial_erh.
            Query.AddWhereParemeter(emp.Where.TipoAmbF1_empes)

            Where.EnviarESocial_erh.Value = True
            Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
