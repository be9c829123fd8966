' Builds and adjusts DevExpress charts: MontaSerie turns a SerieGrafico configuration and a data
' source into a Series, and the other methods set the title, toggle labels, rotate X-axis labels,
' enable scrolling and zooming, open the chart wizard, export to a file or copy to the clipboard.
' The class holds no state of its own, and every method acts only on the chart or diagram passed
' in. The caller adds the returned Series to a chart. Until that happens, MostraWizard does
' nothing and HabilitaLabelGrafico has no series to change.
Imports DevExpress.Export.Xl
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraPivotGrid
Imports UAU.Interfaces.Infra
Imports UAUADODB

Namespace ChartControlUAU
Public Class GraficoController

    ''' <summary>
    ''' Monta a serie para o grafico de acordo com a configuraçao passada.
    ''' </summary>
    ''' <param name="serieGrafico"></param>
    ''' <param name="dataSource"></param>
    ''' <returns></returns>
    Public Function MontaSerie(serieGrafico As SerieGrafico, dataSource As Object) As DevExpress.XtraCharts.Series
        ' One value member is bound, so each point takes its argument from the Argumento column
        ' and its single value from the ValorArgumento column.
        Dim serie As Series = New Series(serieGrafico.Nome, serieGrafico.TipoSerie)
        serie.ArgumentScaleType = serieGrafico.EscalaArgumento
        serie.ArgumentDataMember = serieGrafico.Argumento
        serie.ValueScaleType = serieGrafico.EscalaValor
        serie.ValueDataMembers.AddRange(New String() {serieGrafico.ValorArgumento})

        '--> Formatando legenda
        Select Case serieGrafico.formatoValorLegenda
            Case ConfigGrafico.FormatoValor.Percentual
                serie.LegendTextPattern = "{A}: {VP:p2}"
            Case ConfigGrafico.FormatoValor.Valor
                serie.LegendTextPattern = "{A}: {V}"
            Case ConfigGrafico.FormatoValor.Cientifico
                serie.LegendTextPattern = "{A}: {V:n}"
            Case ConfigGrafico.FormatoValor.Numerico
                serie.LegendTextPattern = "{A}: {V:n0}"
        End Select

        '--> Formatando grafico
        Select Case serieGrafico.FormatoValor
            Case ConfigGrafico.FormatoValor.Percentual
                serie.Label.TextPattern = "{VP:p" & serieGrafico.Precisao & "}"
            Case ConfigGrafico.FormatoValor.Valor
                serie.Label.TextPattern = "{V}"
            Case ConfigGrafico.FormatoValor.Cientifico
                serie.Label.TextPattern = "{V:n" & serieGrafico.Precisao & "}"
            Case ConfigGrafico.FormatoValor.Numerico
                serie.Label.TextPattern = "{V:n" & serieGrafico.Precisao & "}"
        End Select
        serie.Label.ResolveOverlappingMode = DevExpress.XtraCharts.ResolveOverlappingMode.Default

        ' A recordset is converted to a DataTable through RetornaDataTable before binding. Any
        ' other source is bound as it is.
        If TypeOf dataSource Is UAUADODB.Recordset Then
            serie.DataSource = Comp.MetodosGerais.RetornaDataTable(dataSource)
        Else
            serie.DataSource = dataSource
        End If
        Return serie
    End Function

    ''' <summary>
    ''' Cria os arquivos com o grafico.
    ''' </summary>
    ''' <param name="chart"></param>
    ''' <param name="tituloGrafico"></param>
    ''' <param name="filtroFormato"></param>
    ''' <param name="tipoArquivo"></param>
    ''' <param name="formato"></param>
    ''' <remarks></remarks>
    Public Sub ExportTo(chart As ChartControl, tituloGrafico As String, filtroFormato As String, tipoArquivo As String, Optional formato As Imaging.ImageFormat = Nothing)
        ' This stays empty when the user cancels the save dialog, and the export below still runs
        ' with that empty path.
        Dim localArquivo As String = ""

        Dim dlg As New UAU.WUI.CaixaDeDialogo.CaixaDeDialogo

        If Not chart Is Nothing Then
            Try
                dlg.MultiSelect = False

                dlg.TipoArquivo = filtroFormato
                dlg.NomeArquivo = tituloGrafico

                If dlg.SelecionarSalvarArquivo Then
                    localArquivo = dlg.ArquivosSalvos(0)
                End If

                ' The match is exact and case-sensitive. Any other tipoArquivo writes nothing, and
                ' PNG passes formato through even when it is Nothing.
                Select Case tipoArquivo
                    Case "HTML"
                        chart.ExportToHtml(localArquivo)
                    Case "PDF"
                        ' The PDF is written in Zoom print mode. Finally restores the previous
                        ' mode even when the export throws.
                        Dim oldSizeMode As DevExpress.XtraCharts.PaneSizeMode = chart.OptionsPrint.SizeMode
                        chart.OptionsPrint.SizeMode = DevExpress.XtraCharts.Printing.PrintSizeMode.Zoom
                        Try
                            chart.ExportToPdf(localArquivo)
                        Finally
                            chart.OptionsPrint.SizeMode = oldSizeMode
                        End Try
                    Case "XLS"
                        chart.ExportToXls(localArquivo)
                    Case "XLSX"
                        chart.ExportToXlsx(localArquivo)
                    Case "PNG"
                        chart.ExportToImage(localArquivo, formato)
                End Select
            Catch ex As Exception
                ' An error is reported only when a path was chosen, so a failure after a cancelled
                ' dialog is silent.
                If localArquivo <> "" Then
                    MessageBox.Show(ex.Message)
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Define o titulo para o grafico
    ''' </summary>
    ''' <param name="chartControl"></param>
    ''' <param name="titulo"></param>
    ''' <remarks></remarks>
    Public Sub SetaTituloGrafico(chartControl As ChartControl, titulo As String)
        Dim ctitle As New ChartTitle
        ' Clearing first leaves the chart with exactly one title, in Tahoma 10.
        If chartControl.Titles.Count > 0 Then
            chartControl.Titles.Clear()
        End If
        ctitle.Text = titulo
        ctitle.Font = New System.Drawing.Font("Tahoma", 10)

        chartControl.Titles.Add(ctitle)
    End Sub

    ''' <summary>
    ''' Mostra o wizard para controlar as legendas e alguns outros parametros do grafico.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub MostraWizard(chart As ChartControl)
        ' The RowColumn and Binding tabs are hidden, so the wizard cannot change how the data is
        ' bound. The dialog is 160 pixels smaller than the primary screen in each direction, so
        ' 1920x1080 gives 1760x920, and it opens modally.
        If chart.Series.Count > 0 Then
            Dim dlg As New DevExpress.XtraCharts.Wizard.ChartWizard(chart)
            Dim page As DevExpress.XtraCharts.Wizard.WizardDataPage = dlg.DataPage

            page.HiddenPageTabs.Add(DevExpress.XtraCharts.Wizard.DataPageTab.RowColumn)
            page.HiddenPageTabs.Add(DevExpress.XtraCharts.Wizard.DataPageTab.Binding)

            Dim size As Size = New System.Drawing.Size
            size.Width = Screen.PrimaryScreen.Bounds.Width - 160
            size.Height = Screen.PrimaryScreen.Bounds.Height - 160

            dlg.Size = size

            dlg.ShowDialog()
        End If
    End Sub

    Public Sub HabilitaLabelGrafico(chart As ChartControl, estaHabilitado As Boolean)
        ' Series whose Label is Nothing are skipped. The others get an explicit True or False
        ' instead of the Default value.
        For Each seriesDescendente As DevExpress.XtraCharts.Series In chart.Series
            If seriesDescendente.Label IsNot Nothing Then
                If estaHabilitado Then
                    seriesDescendente.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True
                Else
                    seriesDescendente.LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
                End If
            End If
        Next
    End Sub

    Public Sub CopiarGraficoAreaTransf(chart As ChartControl)
        Dim strmImage As IO.MemoryStream = New IO.MemoryStream

        If chart IsNot Nothing Then
            Try
                ' The chart is rendered to PNG in memory and the stream is rewound so the Bitmap
                ' reads from its first byte. Finally closes the stream even if the export or
                ' clipboard call fails.
                chart.ExportToImage(strmImage, System.Drawing.Imaging.ImageFormat.Png)
                strmImage.Seek(0, IO.SeekOrigin.Begin)
                Using bmp As New Bitmap(strmImage)
                    Clipboard.SetImage(bmp)
                End Using
            Finally
                strmImage.Close()
            End Try
        End If
    End Sub

    ' ALTERAÇÃO 26/12/2016
    Public Sub ConfiguracaoGrafico(chart As ChartControl)

        ' O try está sendo tratado no componente que chama o método.
        ' Para realizar o teste do try deve-se carregar um grafico de CVS ou outro TI.
        Select Case chart.Diagram.GetType.Name
            ' The match uses the diagram's type name. Only XYDiagram is configured, while
            ' SimpleDiagram3D and any other diagram are left unchanged.
            Case GetType(XYDiagram).Name
                configuraScrollGrafico(chart.Diagram)
            Case GetType(SimpleDiagram3D).Name

        End Select
    End Sub

    ''' <summary>
    ''' Auto visible and whole ranges make both axes fit the data. Both axes scroll, but only X
    ''' zooms, by keyboard, mouse and scroll bars.
    ''' </summary>
    Private Sub configuraScrollGrafico(diagram As XYDiagram)
        diagram.AxisX.VisualRange.Auto = True
        diagram.AxisY.VisualRange.Auto = True

        diagram.AxisX.WholeRange.Auto = True
        diagram.AxisY.WholeRange.Auto = True

        diagram.EnableAxisXScrolling = True
        diagram.EnableAxisYScrolling = True
        diagram.EnableAxisXZooming = True

        diagram.ScrollingOptions.UseKeyboard = True
        diagram.ScrollingOptions.UseMouse = True
        diagram.ScrollingOptions.UseScrollBars = True
    End Sub

    Public Sub GirarRotulo(diagram As XYDiagram, chartControl As ChartControl, girouGrafico As Boolean)
        ' Only the X-axis label angle changes: 90 degrees when girouGrafico is True, otherwise 0.
        ' The chartControl argument is not read.
        If girouGrafico Then
            diagram.AxisX.Label.Angle = 90
        Else
            diagram.AxisX.Label.Angle = 0
        End If
    End Sub

End Class
End Namespace
