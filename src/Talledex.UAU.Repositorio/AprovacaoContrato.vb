' Exposes AprovacaoContrato rows to IListable consumers and also offers loadDefaultView; both
' paths end in the inherited LoadFromSql with SQL text from the caller.
Imports System.Runtime.InteropServices

''' <summary>
''' OM 28219 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoContrato
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoContrato
    Inherits _AprovacaoContrato
    Implements IListable

    '.: Construtor :.
    Public Sub New()
    End Sub

    Public Sub loadDefaultView(sql As String)

        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try

    End Sub

#Region "Interfaces Implementadas"

    ''' <summary>
    ''' Reports the inherited RowCount whichever of the two load paths filled the object.
    ''' </summary>
    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private, so it can be reached only through an IListable reference.
    ''' </summary>
    Private ReadOnly Property Registros() As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        MyBase.LoadFromSql(query)
    End Sub
#End Region

End Class
