Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' Fits _VincProcVend to the IListable contract for COM callers. CarregarConsulta and
''' loadDefaultView both fill the object through LoadFromSql. After that, QuantidadeRegistros
''' reports RowCount and Registros hands back DefaultView.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VincProcVend
    Inherits _VincProcVend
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

    Public Sub loadDefaultView(ByVal sql As String)
        Me.LoadFromSql(sql)
    End Sub

    ''' <summary>
    ''' This property is Private, so it can be reached only through an IListable reference, never on
    ''' a VincProcVend variable.
    ''' </summary>
    Private ReadOnly Property Registros() As Talledex.UAU.DAL.UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property
#End Region
End Class
