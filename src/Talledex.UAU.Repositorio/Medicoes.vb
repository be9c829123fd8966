' Loads Medicoes rows by raw SQL or by composite primary key, exposing them to generic list code
' through IListable.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Medicoes
    Inherits _Medicoes
    Implements IListable

#Region "Propriedades"

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private, so only callers holding an IListable reference can reach the loaded DefaultView.
    ''' </summary>
    Private ReadOnly Property Registros() As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

#End Region

#Region "Carregar..."

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region

#Region "Default View"

    ''' <summary>
    ''' Unlike CarregarConsulta, passes an empty parameter dictionary and the adCmdText command type
    ''' explicitly.
    ''' </summary>
    Public Sub loadDefaultView(ByVal sql As String)

        Try
            Dim List As New Collections.Specialized.ListDictionary
            LoadFromSql(sql, List, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "ConsultarMedicaoPorChave"

    Public Sub ConsultarMedicaoPorChave(ByVal empresa As Integer, ByVal contrato As Integer, ByVal medicao As Integer)
        Try
            ' Key order is medicao, contrato, empresa; CShort throws OverflowException for an
            ' empresa outside -32768 to 32767, such as 40000.
            LoadByPrimaryKey(medicao, contrato, CShort(empresa))
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
