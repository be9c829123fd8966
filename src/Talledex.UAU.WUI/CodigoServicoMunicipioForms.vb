' Lets the user pick one service-code row from a grid and hands that row back to the caller after
' the form closes. The caller binds a DataTable through preencheDataGridView, shows the form, then
' reads LinhaSelecionada, which is Nothing if nothing was chosen. Double-clicking a cell or
' pressing the select button stores the current row and closes the form.
Imports System.Windows.Forms

Public Class CodigoServicoMunicipioForms

    Public Sub New()
        InitializeComponent()
        InicializaGrid()
        LinhaSelecionadaValue = Nothing
    End Sub

    ''' <summary>
    ''' Runs from the constructor before any data is bound, so the named columns must already exist
    ''' on the grid.
    ''' </summary>
    Private Sub InicializaGrid()
        With gridCodigoServico

            .Columns("PorcISS_csfp").ValueType = GetType(Double)
            AjustarCaptionColunas()

            .AutoResizeColumns()
            .MultiSelect = False
        End With
    End Sub

    Private Sub AjustarCaptionColunas()
        With gridCodigoServico
            .Columns("CodServico_csfp").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("NumCsf_csfp").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("PorcISS_csfp").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            ' With the column typed as Double, 1234.5 shows as 1,234.50.
            .Columns("PorcISS_csfp").DefaultCellStyle.Format = "#,##0.00"

            .Columns("NumCid_csfp").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub

    Private LinhaSelecionadaValue As System.Data.DataRow
    Public ReadOnly Property LinhaSelecionada() As System.Data.DataRow
        Get
            Return LinhaSelecionadaValue
        End Get
    End Property

    Public Sub preencheDataGridView(ByVal dadosCodServico As DataTable)
        gridCodigoServico.DataSource = dadosCodServico

    End Sub

    Private Sub gridCodigoServico_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridCodigoServico.CellDoubleClick
        ' Negative indexes mean a header cell, so header double-clicks are ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' The cast to DataRowView holds because the grid is bound to a DataTable.
            LinhaSelecionadaValue = DirectCast(gridCodigoServico.CurrentRow.DataBoundItem, DataRowView).Row
            Me.Close()

        End If
    End Sub

    Private Sub btnSelecionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelecionar.Click
        If gridCodigoServico.SelectedRows IsNot Nothing Then
            ' Without a current row the form still closes, leaving the selection unchanged.
            If gridCodigoServico.CurrentRow IsNot Nothing Then
                LinhaSelecionadaValue = DirectCast(gridCodigoServico.CurrentRow.DataBoundItem, DataRowView).Row
            End If
            Me.Close()
        End If
    End Sub

End Class
