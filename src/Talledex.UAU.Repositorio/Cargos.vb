Imports System.Runtime.InteropServices
''' <summary>
''' Public members form the COM interface; reordering them breaks early-bound clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class Cargos
    Inherits _Cargos

#Region "Métodos PErsonalizados"
    ''' <summary>
    ''' Transforma em informação apenas um cargo escolhido pela pk
    ''' </summary>
    ''' <param name="CodigoCargo">Código do cargo</param>
    Public Function ConsultarCargoPorChave(ByVal CodigoCargo As String) As CargosInfo
        Try

            Dim DAO As New Cargos

            DAO.Where.Cod_cad.Value = CodigoCargo
            ' Uses a new object, so this instance's rows are untouched; Nothing when no row
            ' matches.
            DAO.Query.Load("AND")

            If DAO.RowCount > 0 Then
                Return DAO.GetInfoData
            End If

            Return Nothing
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
