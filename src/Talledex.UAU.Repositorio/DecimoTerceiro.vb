' Lets IListable consumers list _DecimoTerceiro rows loaded from raw SQL, and adds a filtered load
' by company and employee code. Every load fills this same object. QuantidadeRegistros and
' Registros then report the RowCount and DefaultView of whichever load ran last.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DecimoTerceiro
    Inherits _DecimoTerceiro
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

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub CarregarPorEmpresaFuncionario(ByVal _Empresa As Integer, ByVal _CodigoFuncionario As Integer)
        Try
            Where.WhereClauseReset()
            Where.Empresa_DTer.Value = _Empresa
            Where.NumCapRH_DTer.Value = _CodigoFuncionario
            ' The two filters are combined with AND. A call with (3, 120) therefore loads only
            ' rows where Empresa_DTer is 3 and NumCapRH_DTer is 120.
            Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
