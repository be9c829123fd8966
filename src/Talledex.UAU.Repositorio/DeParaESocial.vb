' Lets IListable consumers list _DeParaESocial rows. CarregarConsulta or loadDefaultView first
' fill the object from SQL through the inherited LoadFromSql. QuantidadeRegistros and Registros
' then report that load's RowCount and DefaultView.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DeParaESocial
    Inherits _DeParaESocial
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
End Class
