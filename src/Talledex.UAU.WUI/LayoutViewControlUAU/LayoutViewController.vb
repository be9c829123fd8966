' Applies a ConfiguraLayoutViewer to a DevExpress LayoutView and reads or writes its cell values.
' The Set methods pair the Nth entry of ListaColunas with the Nth view column, so the view must
' already hold columns in the order the list describes. List entries beyond the last column are
' dropped when the loop exits. ConfigurarColunas sets edit, focus, sort and filter options on
' every column. Each method rethrows any exception unchanged.
Imports System.Drawing
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Layout

Namespace LayoutViewControlUAU
Public Class LayoutViewController

#Region "Configuração Componente"
    ''' <summary>
    ''' Assigns field names, visibility and, for numeric entries, two-decimal number formatting. An
    ''' empty Field keeps the column's current FieldName. For example, three list entries and two
    ''' view columns configure columns 0 and 1, and the loop exits at the third entry.
    ''' </summary>
    Public Sub SetFieldColunaLayoutViewVertical(ByRef LayoutCard As LayoutView, Configuracao As ConfiguraLayoutViewer)
        Try
            Dim myArray As New Colunas
            Dim cont As Integer = 0
            For Each myArray In Configuracao.ListaColunas
                If Not LayoutCard.Columns.Count - 1 < cont Then
                    If myArray.Field <> "" Then LayoutCard.Columns(cont).FieldName = myArray.Field
                    LayoutCard.Columns(cont).Visible = myArray.Visible

                    If myArray.ColunaNumerica Then
                        LayoutCard.Columns(cont).DisplayFormat.FormatType = FormatType.Numeric
                        LayoutCard.Columns(cont).DisplayFormat.FormatString = "n2"
                    End If

                    cont = cont + 1
                Else
                    Exit For
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same pairing as the vertical variant, but ignores the numeric flag. Instead it
    ''' formats the column named DataCad_sap as day/month/year with time. The name is matched
    ''' case-insensitively, after any FieldName change above.
    ''' </summary>
    Public Sub SetFieldColunaLayoutViewHorizontal(ByRef LayoutCard As LayoutView, Configuracao As ConfiguraLayoutViewer)
        Dim myArray As New Colunas
        Try
            Dim cont As Integer = 0
            For Each myArray In Configuracao.ListaColunas
                If Not LayoutCard.Columns.Count - 1 < cont Then
                    If myArray.Field <> "" Then LayoutCard.Columns(cont).FieldName = myArray.Field
                    LayoutCard.Columns(cont).Visible = myArray.Visible

                    If LayoutCard.Columns(cont).FieldName.ToUpper = "DataCad_sap".ToUpper Then
                        LayoutCard.Columns(cont).DisplayFormat.FormatType = FormatType.DateTime
                        LayoutCard.Columns(cont).DisplayFormat.FormatString = "dd/MM/yyyy HH:mm:ss"
                    End If

                    cont = cont + 1
                Else
                    Exit For
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos Auxiliares"
    ''' <summary>
    ''' Reads from the focused row, and the Object cell value is implicitly converted to String on
    ''' return.
    ''' </summary>
    Public Function GetValor(LayoutCard As LayoutView, Campo As String) As String
        Try
            Return LayoutCard.GetFocusedRowCellValue(Campo)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub SetValor(LayoutCard As LayoutView, Campo As String, Valor As Object)
        Try
            LayoutCard.SetFocusedRowCellValue(Campo, Valor)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works like GetValor, but reads the row at row handle Indice instead of the focused row.
    ''' </summary>
    Public Function GetValorIndice(LayoutCard As LayoutView, Campo As String, Indice As Integer) As String
        Try
            Return LayoutCard.GetRowCellValue(Indice, Campo)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each paired column, writes any preset Valor into row handle 0 under the entry's Field
    ''' and sets a non-empty Label as the caption. For Ocultar entries it also blanks the caption,
    ''' hides the field's text label and paints cell and header text with Cor.
    ''' </summary>
    Public Sub SetLabelValueOcultar(ByRef LayoutCard As LayoutView, Configuracao As ConfiguraLayoutViewer, Cor As Color)
        Try
            Dim myArray As New Colunas
            Dim cont As Integer = 0
            For Each myArray In Configuracao.ListaColunas
                If Not LayoutCard.Columns.Count - 1 < cont Then

                    If myArray.Valor <> "" Then LayoutCard.SetRowCellValue(0, myArray.Field, myArray.Valor)
                    If myArray.Label <> "" Then LayoutCard.Columns(cont).Caption = myArray.Label

                    ' Runs after the Label step, so Ocultar overrides any caption just set.
                    If myArray.Ocultar = True Then
                        LayoutCard.Columns(cont).Caption = ""
                        LayoutCard.Columns(cont).AppearanceCell.ForeColor = Cor
                        LayoutCard.Columns(cont).AppearanceHeader.ForeColor = Cor

                        LayoutCard.Columns(cont).AppearanceCell.Options.UseFont = True
                        LayoutCard.Columns(cont).AppearanceCell.Options.UseForeColor = True

                        LayoutCard.Columns(cont).AppearanceHeader.Options.UseFont = True
                        LayoutCard.Columns(cont).AppearanceHeader.Options.UseForeColor = True

                        LayoutCard.Columns(cont).LayoutViewField.TextVisible = False
                    End If
                    cont = cont + 1
                Else
                    Exit For
                End If
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Always writes into row handle 0, the same row that SetLabelValueOcultar fills.
    ''' </summary>
    Public Sub AlterarValorCardHorizontal(LayoutCard As LayoutView, NomeField As String, Valor As String)
        Try
            LayoutCard.SetRowCellValue(0, NomeField, Valor)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' This overload keeps columns read-only by passing Edicao as False.
    ''' </summary>
    Public Sub ConfigurarColunas(Filtro As Boolean, ByRef LayoutCard As LayoutView)
        Try
            ConfigurarColunas(Filtro, False, LayoutCard)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Edit and focus both follow Edicao, filtering follows Filtro, and sorting is always enabled.
    ''' </summary>
    Public Sub ConfigurarColunas(Filtro As Boolean, Edicao As Boolean, ByRef LayoutCard As LayoutView)
        Try
            For Each ColunaLayout As LayoutViewColumn In LayoutCard.Columns
                ColunaLayout.OptionsColumn.AllowEdit() = Edicao
                ColunaLayout.OptionsColumn.AllowFocus = Edicao
                ColunaLayout.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
                ColunaLayout.OptionsFilter.AllowAutoFilter = Filtro
                ColunaLayout.OptionsFilter.AllowFilter = Filtro
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
End Namespace
