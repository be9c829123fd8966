Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanTotalPadrao
    Inherits _PlanTotalPadrao

#Region "Métodos"
    ''' <summary>
    ''' Loads with whatever Where values the caller set beforehand and passes "AND" to
    ''' Query.Load; nothing is reset.
    ''' </summary>
    Public Sub ConsultarPlanTotalPadrao()

        Try
            Me.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Inserts the template service row of objPlanTotalPadraoInfo without Num_plt, the identity of
    ''' PlanTotalPadrao, and returns the Num_plt the database gave the new row (its inputs in
    ''' PlanInsumoPadrao point at it through NumPlt_pi).
    ''' </summary>
    Public Shadows Function Insert(ByVal objPlanTotalPadraoInfo As PlanTotalPadraoInfo) As Integer
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim colunas As New List(Of String)
        Dim valores As New List(Of String)

        Try
            For Each parametro As UAUADODB.Parameter In GetInsertCommand().Parameters
                If parametro.Name = Parameters.Num_plt.Name Then Continue For
                Dim coluna As String = parametro.Name.Replace("@", "")
                colunas.Add("[" & coluna & "]")
                valores.Add(parametro.Name)
                parametros.Add(parametro, If(objPlanTotalPadraoInfo.IsColumnNull(coluna), Nothing, objPlanTotalPadraoInfo.GetValueColumn(coluna)))
            Next

            Me.LoadFromSql(String.Format("INSERT INTO PlanTotalPadrao ({0}) VALUES ({1}) SELECT CAST(SCOPE_IDENTITY() AS INT) AS Num_plt",
                                         String.Join(", ", colunas), String.Join(", ", valores)), parametros)
            Return CInt(Me.GetColumn(ColumnNames.Num_plt))
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
