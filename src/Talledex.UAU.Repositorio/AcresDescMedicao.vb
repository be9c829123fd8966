' Loads rows of the inherited _AcresDescMedicao in one of two ways. They come either from caller
' SQL or from a filter on Empresa_Acd, Contrato_Acd and CodMed_Acd set through the inherited Where
' parameters.
Imports Talledex.UAU.DAL
Imports UAUADODB

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcresDescMedicao
    Inherits _AcresDescMedicao

#Region "Métodos de Acesso a Dados"

    Public Sub loadDefaultView(ByVal sql As String)

        Try

            LoadFromSql(sql)

        Catch ex As Exception

            Throw

        End Try

    End Sub

#End Region

#Region "Pesquisas Genericas"
    ''' <summary>
    ''' Places the three values on the Where parameters, and Query.Load then reads the rows those
    ''' parameters select. Where values from earlier calls on the same object are not cleared here.
    ''' </summary>
    Public Sub ConsultarAcresDescPorMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer)

        Try

            With Me.Where

                .Empresa_Acd.Value = empresa
                .Contrato_Acd.Value = contrato
                .CodMed_Acd.Value = medicao

            End With
            Me.Query.Load()
        Catch ex As Exception

            Throw

        End Try

    End Sub
#End Region

End Class
