' Displays a borderless, maximized form on the last screen in Screen.AllScreens, with the
' controller's background image and one round PictureBox marker for each unit record that has
' stored coordinates. CriaUnidades reads the controller's unit recordset, scales each position to
' the screen, picks a marker image from status and contract type, and appends the unit's data to
' parallel lists at the marker's index. Hovering a marker finds that index by the marker's
' top/left and fills the details panel. Moving over or clicking the form hides the panel. A timer
' started after the first build marshals onto the UI thread to discard all markers and rebuild
' them from a fresh recordset.
Imports UAUADODB
Imports System.Timers

Public Class frmEspelhoDeVendas
    ''' <summary>
    ''' Assigned by CarregarEspelhoDeVendas before anything else runs; every other method reads
    ''' images, units, sizes, values and the refresh interval from it.
    ''' </summary>
    Dim Controler As WUI.EspelhoDeVendas.ViewEspelhoDeVendas
    ''' <summary>
    ''' The 5000 passed here is replaced by the controller's interval in CarregaTimer before the
    ''' timer is enabled. Elapsed is raised on a thread-pool thread, which is why AcaoTimer marshals
    ''' to the UI thread.
    ''' </summary>
    Dim Timer As New Timer(5000)
    ''' <summary>
    ''' Last marker whose details were shown; pb_MouseMove compares against its position, and the
    ''' form's MouseMove replaces it with a fresh box so re-entering the same marker redraws.
    ''' </summary>
    Dim OldPic As New PictureBox
    ''' <summary>
    ''' Entry i of each unid* list describes the i-th marker added by CriaUnidades.
    ''' RetonaNumeroUnidade finds i by matching top and left. RecriaUnidades clears every list
    ''' together so the indexes stay aligned with the markers.
    ''' </summary>
    Dim unidTop As New List(Of Integer)
    Dim unidleft As New List(Of Integer)
    Dim unidIdentificador As New List(Of String)
    Dim unidCliente As New List(Of String)
    Dim unidQuantidade As New List(Of Integer)
    Dim unidValor As New List(Of Integer)
    Dim unidStatus As New List(Of String)
    Dim unidTipoContrato As New List(Of Integer)
    ''' <summary>
    ''' Background image size in pixels, captured before CriaUnidades runs, because both values are
    ''' divisors in the marker position scaling.
    ''' </summary>
    Dim ImageHeight As Integer
    Dim ImageWidth As Integer
    ''' <summary>
    ''' The order matters: the controller must be set before DefinirPropriedadesDoForm reads it, and
    ''' the timer starts only after the first set of markers and lists exists, so no rebuild can run
    ''' against a half-built form.
    ''' </summary>
    Public Sub CarregarEspelhoDeVendas(ByVal Controlador As WUI.EspelhoDeVendas.ViewEspelhoDeVendas)
        Controler = Controlador
        DefinirPropriedadesDoForm()
        CarregaTimer()
        Me.Show()
    End Sub
    ''' <summary>
    ''' Loads the background, records its size, makes the form borderless and maximized without
    ''' taskbar entry, builds the markers, then moves the form to the last screen; any exception is
    ''' rethrown to the caller of CarregarEspelhoDeVendas.
    ''' </summary>
    Private Sub DefinirPropriedadesDoForm()
        Try
            Me.BackgroundImage = Image.FromFile(Controler.RetornaImagemBackground())
            ImageHeight = Me.BackgroundImage.Height
            ImageWidth = Me.BackgroundImage.Width
            Me.ControlBox = False
            Me.FormBorderStyle = FormBorderStyle.None
            Me.WindowState = FormWindowState.Maximized
            Me.ShowInTaskbar = False


            ' Must follow the ImageHeight/ImageWidth assignments, which CriaUnidades uses as
            ' divisors.
            Me.CriaUnidades()

            'Verifica se existe dois monitores
            Me.Location = Screen.AllScreens(UBound(Screen.AllScreens)).Bounds.Location

            'Define a posição inicial como manual evitando o form ficar no monitor principal
            Me.StartPosition = FormStartPosition.Manual
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Walks the recordset once. Each record with both coordinates yields one marker and exactly
    ''' one entry in each unid* list; records missing either coordinate add nothing. The lists are
    ''' not cleared here, so a second call without RecriaUnidades would append duplicates.
    ''' </summary>
    Private Sub CriaUnidades()
        Dim pb As PictureBox
        Dim Unidades As UAUADODB.Recordset

        Dim Identificador_pro As String
        Dim Empresa_pro As Integer
        Dim Obra_pro As String
        Dim Prod_pro As Integer
        Dim NumPer_pro As Integer
        Dim Qtde As Integer
        Dim TipoContrato As Integer
        Dim Vendido_Pro As Double

        Dim PrecoMin As Double
        Dim status As String
        Dim TipoBola As Integer

        ' Read once and reused for marker width, height, the centering offset and the circular
        ' clip region.
        Dim tamanhoBola As Integer = Controler.RetornaTamanhoBola


        Unidades = Controler.RetornaUnidades()

        ' The rewind is guarded so an empty recordset skips it and the loop below adds no markers.
        If Unidades.EOF = False Then
            Unidades.MoveFirst()
        End If

        While Not (Unidades.EOF)
            ' Skipping here, before any list is touched, keeps list indexes in step with the
            ' markers actually added.
            If Not IsDBNull(Unidades.Fields("ObjEspelhoTop_unid").Value) And
                    Not IsDBNull(Unidades.Fields("ObjEspelhoLeft_unid").Value) Then
                pb = New PictureBox
                pb.Width = tamanhoBola
                pb.Height = tamanhoBola

                ' Stored coordinate times screen height, divided by (ImageHeight + 2) * 15, minus
                ' a quarter of the marker size. Example: stored 3000, screen height 1080,
                ' ImageHeight 998, size 20: 3000*1080/(1000*15) = 216, minus 5 = 211. The result
                ' is converted to the Integer Top. Left uses the same formula with widths.
                pb.Top = ((Unidades.Fields("ObjEspelhoTop_unid").Value * Screen.AllScreens(UBound(Screen.AllScreens)).Bounds.Height) / ((ImageHeight + 2) * 15)) - (tamanhoBola / 4)
                pb.Left = ((Unidades.Fields("ObjEspelhoLeft_unid").Value * Screen.AllScreens(UBound(Screen.AllScreens)).Bounds.Width) / ((ImageWidth + 2) * 15)) - (tamanhoBola / 4)


                ' Every marker shares one handler; the sender identifies which marker was hovered.
                AddHandler pb.MouseMove, AddressOf pb_MouseMove
                ' Null fields become defaults: empty identifier, "0" for Obra and status, 0 for
                ' numbers. A status of "0" matches no case in RetornaBolaUnidade and falls to its
                ' default image.
                Identificador_pro = IIf(IsDBNull(Unidades.Fields("Identificador_unid").Value), "", Unidades.Fields("Identificador_unid").Value)
                Empresa_pro = IIf(IsDBNull(Unidades.Fields("Empresa_unid").Value), 0, Unidades.Fields("Empresa_unid").Value)
                Obra_pro = IIf(IsDBNull(Unidades.Fields("Obra_unid").Value), "0", Unidades.Fields("Obra_unid").Value)
                Prod_pro = IIf(IsDBNull(Unidades.Fields("Prod_unid").Value), 0, Unidades.Fields("Prod_unid").Value)
                NumPer_pro = IIf(IsDBNull(Unidades.Fields("NumPer_unid").Value), 0, Unidades.Fields("NumPer_unid").Value)
                Qtde = IIf(IsDBNull(Unidades.Fields("Qtde_unid").Value), 0, Unidades.Fields("Qtde_unid").Value)
                TipoContrato = IIf(IsDBNull(Unidades.Fields("TipoContrato_udt").Value), 0, Unidades.Fields("TipoContrato_udt").Value)
                Vendido_Pro = IIf(IsDBNull(Unidades.Fields("Vendido_Unid").Value), 0, Unidades.Fields("Vendido_Unid").Value)
                PrecoMin = IIf(IsDBNull(Unidades.Fields("PrecoMin").Value), 0, Unidades.Fields("PrecoMin").Value)
                status = IIf(IsDBNull(Unidades.Fields("Descr_status").Value), "0", Unidades.Fields("Descr_status").Value)
                ' Reads the same TipoContrato_udt column as TipoContrato; this copy is what is
                ' stored in unidTipoContrato and passed to RetornaBolaUnidade.
                TipoBola = IIf(IsDBNull(Unidades.Fields("TipoContrato_udt").Value), 0, Unidades.Fields("TipoContrato_udt").Value)

                ' The rounded Top/Left are stored after assignment so the hover lookup, which
                ' compares the control's actual position, finds an exact match.
                unidTop.Add(pb.Top)
                unidleft.Add(pb.Left)
                unidIdentificador.Add(Identificador_pro)

                ' One controller call per marker, repeated on every timer rebuild.
                unidCliente.Add(Controler.ConsultaClienteUnid(Empresa_pro, Obra_pro, Prod_pro, NumPer_pro))
                unidQuantidade.Add(Qtde)

                ' "Vendida" and "Proposta" units show the controller's VGV calculation, with
                ' Vendido converted by CInt; all others show PrecoMin. IIf evaluates both
                ' branches, so CalculoVGV is called for every unit regardless of status.
                unidValor.Add(IIf(status = "Vendida" Or status = "Proposta", Controler.CalculoVGV(Empresa_pro, Prod_pro, NumPer_pro, TipoContrato, CInt(Vendido_Pro), PrecoMin, Qtde), PrecoMin))
                unidStatus.Add(status)
                unidTipoContrato.Add(TipoBola)


                pb.BackColor = Color.Transparent
                pb.BackgroundImage = RetornaBolaUnidade(status, TipoBola)
                pb.BackgroundImageLayout = ImageLayout.Stretch

                ' Clipping the box to an ellipse makes it draw and receive mouse events only
                ' inside the circle, so the square corners show the background and do not trigger
                ' hover.
                Dim r As New Rectangle(0, 0, tamanhoBola, tamanhoBola)
                Dim gPath As New Drawing2D.GraphicsPath()
                gPath.AddEllipse(r)
                Dim buttRegion As New Region(gPath)
                pb.Region = buttRegion

                ' Markers live directly in the form's Controls; RecriaUnidades later finds them as
                ' every PictureBox other than Detalhes.
                Me.Controls.Add(pb)
            End If


            Unidades.MoveNext()
        End While
    End Sub
    ''' <summary>
    ''' MouseMove fires repeatedly while the pointer stays on one marker. Comparing its position
    ''' with OldPic skips the hide, fill and show cycle until a different marker is entered.
    ''' </summary>
    Private Sub pb_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim pb As PictureBox = CType(sender, PictureBox)
        If pb.Top = OldPic.Top And pb.Left = OldPic.Left Then
            Exit Sub
        Else
            DefineVisibilidade(False)
            DefinePropriedadesObjetos(pb.Top, pb.Left)
            DefineVisibilidade(True)
            OldPic = pb
        End If
    End Sub
    ''' <summary>
    ''' Leaving a marker onto the background hides the panel and forgets the last marker, so
    ''' returning to that same marker shows its details again.
    ''' </summary>
    Private Sub frmEspelhoDeVendas_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        DefineVisibilidade(False)
        OldPic = New PictureBox
    End Sub
    Private Sub frmEspelhoDeVendas_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.Click
        DefineVisibilidade(False)
    End Sub
    ''' <summary>
    ''' All detail controls are toggled together so the panel and its contents never show partly.
    ''' </summary>
    Private Sub DefineVisibilidade(ByVal visibilidade As Boolean)
        Me.lblStatus.Visible = visibilidade
        Me.lblIdentificador.Visible = visibilidade
        Me.txtIdentificador.Visible = visibilidade
        Me.lblCliente.Visible = visibilidade
        Me.txtCliente.Visible = visibilidade
        Me.lblQuantidade.Visible = visibilidade
        Me.txtQuantidade.Visible = visibilidade
        Me.lblValor.Visible = visibilidade
        Me.txtValor.Visible = visibilidade
        Me.Detalhes.Visible = visibilidade
    End Sub
    ''' <summary>
    ''' Places the details panel just right of the marker, clamped to the form's bottom and right
    ''' edges, then stacks the captions and boxes inside it. With the constants below, offsets from
    ''' the panel top are 5 (status), 26, 42, 64, 80, 102, 118, 140 and 156 (value box).
    ''' </summary>
    Private Sub DefinePropriedadesObjetos(ByVal top As Integer, ByVal left As Integer)
        Dim numUnidade As Integer = RetonaNumeroUnidade(top, left)


        Dim TopStartTextBox As Integer = 5
        Dim TopHeightTextBox As Integer = 16
        Dim TopStartLabel As Integer = 22

        Dim LeftStartBox As Integer


        'Posiciona a Caixa de Mensagem
        Me.Detalhes.Top = unidTop(numUnidade)
        ' Adding the marker size puts the panel's left edge at the marker's right edge.
        Me.Detalhes.Left = unidleft(numUnidade) + Controler.RetornaTamanhoBola

        ' Example: form height 768, panel height 200, marker top 700: 700+200 > 768, so Top
        ' becomes 568. Only the bottom and right edges are clamped.
        If Me.Detalhes.Top + Me.Detalhes.Height > Me.Height Then
            Me.Detalhes.Top = Me.Height - Me.Detalhes.Height
        End If
        If Me.Detalhes.Left + Me.Detalhes.Width > Me.Width Then
            Me.Detalhes.Left = Me.Width - Me.Detalhes.Width
        End If

        ' A 9-pixel inset from the panel's left edge for every caption and box.
        LeftStartBox = Me.Detalhes.Left + 9

        Me.lblStatus.Top = Me.Detalhes.Top + TopStartTextBox
        Me.lblStatus.Left = LeftStartBox
        Me.lblStatus.Text = unidStatus(numUnidade)

        Me.lblIdentificador.Top = Me.Detalhes.Top + 2 * TopStartTextBox + TopHeightTextBox
        Me.lblIdentificador.Left = LeftStartBox
        Me.txtIdentificador.Top = Me.Detalhes.Top + 2 * TopStartTextBox + 2 * TopHeightTextBox
        Me.txtIdentificador.Left = LeftStartBox
        Me.txtIdentificador.Text = unidIdentificador(numUnidade)

        Me.lblCliente.Top = Me.Detalhes.Top + 2 * TopStartTextBox + 2 * TopHeightTextBox + TopStartLabel
        Me.lblCliente.Left = LeftStartBox
        Me.txtCliente.Top = Me.Detalhes.Top + 2 * TopStartTextBox + 3 * TopHeightTextBox + TopStartLabel
        Me.txtCliente.Left = LeftStartBox
        Me.txtCliente.Text = unidCliente(numUnidade)

        Me.lblQuantidade.Top = Me.Detalhes.Top + 2 * TopStartTextBox + 3 * TopHeightTextBox + 2 * TopStartLabel
        Me.lblQuantidade.Left = LeftStartBox
        Me.txtQuantidade.Top = Me.Detalhes.Top + 2 * TopStartTextBox + 4 * TopHeightTextBox + 2 * TopStartLabel
        Me.txtQuantidade.Left = LeftStartBox
        Me.txtQuantidade.Text = CType(unidQuantidade(numUnidade), String)

        Me.lblValor.Top = Me.Detalhes.Top + 2 * TopStartTextBox + 4 * TopHeightTextBox + 3 * TopStartLabel
        Me.lblValor.Left = LeftStartBox
        Me.txtValor.Top = Me.Detalhes.Top + 2 * TopStartTextBox + 5 * TopHeightTextBox + 3 * TopStartLabel
        Me.txtValor.Left = LeftStartBox

        ' VB's Standard named format shows thousands separators and two decimal places.
        Me.txtValor.Text = Format(unidValor(numUnidade), "STANDARD")
        ' The caption follows the same status test that decided in CriaUnidades whether the value
        ' came from CalculoVGV or PrecoMin.
        Me.lblValor.Text = IIf(unidStatus(numUnidade) = "Vendida" Or unidStatus(numUnidade) = "Proposta", "VGV", "Valor")


    End Sub
    ''' <summary>
    ''' Linear scan returning the first index whose stored top and left both equal the arguments, so
    ''' of two markers at the same position the first one wins. Returns -1 when nothing matches.
    ''' </summary>
    Private Function RetonaNumeroUnidade(ByVal top As Integer, ByVal left As Integer) As Integer
        Dim qtdeUnidades = unidTop.Count
        Dim unidade As Integer
        For index As Integer = 0 To qtdeUnidades - 1
            If (unidTop(index) = top And unidleft(index) = left) = True Then
                unidade = index
                Return unidade
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' With no control box or border, Escape is the form's close key.
    ''' </summary>
    Private Sub frmEspelhoDeVendas_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Detaches and stops the timer, so no further rebuilds are started for a closed form.
    ''' </summary>
    Private Sub frmEspelhoDeVendas_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler Timer.Elapsed, AddressOf DispararTimer
        Timer.Stop()
        Timer.Dispose()
    End Sub
    ''' <summary>
    ''' Key events go to the focused text box rather than the form, so Escape is handled here as
    ''' well.
    ''' </summary>
    Private Sub txts_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
    txtIdentificador.KeyDown, txtCliente.KeyDown, txtQuantidade.KeyDown, txtValor.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Chooses a marker image by status (outer case) and the controller's style code "AC", "BB" or
    ''' "BL" (inner case). For most statuses a contract type of 1 or 2 selects the second image of a
    ''' pair. "Vendida" and "Locada" ignore contract type.
    ''' </summary>
    Private Function RetornaBolaUnidade(ByVal status As String, ByVal TipoContrato As Integer) As Image
        ' Fetched from the controller on every call, so once per marker per build.
        Dim TipoBola As String = Controler.RetornaTipoBola()
        Select Case status
            Case "Disponível"
                Select Case TipoBola
                    Case "AC"
                        ' Any contract type other than 1 or 2, including the 0 used for null,
                        ' takes the first image.
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._0
                        Else
                            Return My.Resources._1
                        End If
                    Case "BB"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._22
                        Else
                            Return My.Resources._23
                        End If
                    Case "BL"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._44
                        Else
                            Return My.Resources._45
                        End If
                End Select
            ' Contract type plays no part for this status; each style code has a single image.
            Case "Vendida"
                Select Case TipoBola
                    Case "AC"
                        Return My.Resources._2
                    Case "BB"
                        Return My.Resources._24
                    Case "BL"
                        Return My.Resources._46
                End Select
            Case "Locada"
                Select Case TipoBola
                    Case "AC"
                        Return My.Resources._3
                    Case "BB"
                        Return My.Resources._25
                    Case "BL"
                        Return My.Resources._47
                End Select
            Case "Reservado"
                Select Case TipoBola
                    Case "AC"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._4
                        Else
                            Return My.Resources._5
                        End If
                    Case "BB"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._26
                        Else
                            Return My.Resources._27
                        End If
                    Case "BL"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._48
                        Else
                            Return My.Resources._49
                        End If
                End Select
            Case "Proposta"
                Select Case TipoBola
                    Case "AC"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._6
                        Else
                            Return My.Resources._7
                        End If
                    Case "BB"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._28
                        Else
                            Return My.Resources._29
                        End If
                    Case "BL"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._50
                        Else
                            Return My.Resources._51
                        End If
                End Select
            Case "Quitado"
                Select Case TipoBola
                    Case "AC"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._8
                        Else
                            Return My.Resources._9
                        End If
                    Case "BB"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._30
                        Else
                            Return My.Resources._31
                        End If
                    Case "BL"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._52
                        Else
                            Return My.Resources._53
                        End If
                End Select
            Case "Escriturado"
                Select Case TipoBola
                    Case "AC"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._10
                        Else
                            Return My.Resources._11
                        End If
                    Case "BB"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._32
                        Else
                            Return My.Resources._33
                        End If
                    Case "BL"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._54
                        Else
                            Return My.Resources._55
                        End If
                End Select
            Case "Em venda"
                Select Case TipoBola
                    Case "AC"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._12
                        Else
                            Return My.Resources._13
                        End If
                    Case "BB"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._34
                        Else
                            Return My.Resources._35
                        End If
                    Case "BL"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._56
                        Else
                            Return My.Resources._57
                        End If
                End Select
            Case "Suspenso"
                Select Case TipoBola
                    Case "AC"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._14
                        Else
                            Return My.Resources._15
                        End If
                    Case "BB"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._36
                        Else
                            Return My.Resources._37
                        End If
                    Case "BL"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._58
                        Else
                            Return My.Resources._59
                        End If
                End Select
            Case "Fora de venda"
                Select Case TipoBola
                    Case "AC"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._16
                        Else
                            Return My.Resources._17
                        End If
                    Case "BB"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._38
                        Else
                            Return My.Resources._39
                        End If
                    Case "BL"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._60
                        Else
                            Return My.Resources._61
                        End If
                End Select
            Case "Em acerto"
                Select Case TipoBola
                    Case "AC"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._18
                        Else
                            Return My.Resources._19
                        End If
                    Case "BB"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._40
                        Else
                            Return My.Resources._41
                        End If
                    Case "BL"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._62
                        Else
                            Return My.Resources._63
                        End If
                End Select
            Case "Dação"
                Select Case TipoBola
                    Case "AC"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._20
                        Else
                            Return My.Resources._21
                        End If
                    Case "BB"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._42
                        Else
                            Return My.Resources._43
                        End If
                    Case "BL"
                        If TipoContrato <> 1 And TipoContrato <> 2 Then
                            Return My.Resources._64
                        Else
                            Return My.Resources._65
                        End If
                End Select
        End Select

        ' Reached when the status or the style code matches no case.
        Return My.Resources._0
    End Function
    ''' <summary>
    ''' AutoReset keeps Elapsed repeating at the controller's interval until FormClosed stops the
    ''' timer.
    ''' </summary>
    Private Sub CarregaTimer()
        AddHandler Timer.Elapsed, AddressOf DispararTimer
        Timer.Interval = Controler.GetTempoAtualizar
        Timer.Enabled = True
        Timer.AutoReset = True
    End Sub
    ''' <summary>
    ''' Elapsed handler: VB relaxed delegate conversion lets this parameterless method be attached
    ''' to an event that has arguments. It runs on a thread-pool thread.
    ''' </summary>
    Public Sub DispararTimer()
        AcaoTimer()
    End Sub
    Public Sub AcaoTimer()
        ' Controls may only be touched from the UI thread. Invoke runs the rebuild there and
        ' blocks the timer thread until it finishes.
        If Me.InvokeRequired Then
            Dim x As New RecriaUnidadesCallback(AddressOf RecriaUnidades)
            Me.Invoke(x)
        Else
            RecriaUnidades()
        End If
    End Sub
    Delegate Sub RecriaUnidadesCallback()
    ''' <summary>
    ''' The detail controls and Detalhes are kept by reference. Every other PictureBox is treated as
    ''' a marker, removed and disposed with its region and image. The detail controls are then
    ''' re-added, the lists cleared, and the markers rebuilt from a new recordset.
    ''' </summary>
    Public Sub RecriaUnidades()
        Dim detalhesTemp = Me.Detalhes
        Dim lblStatusTemp = Me.lblStatus
        Dim lblIdentificadorTemp = Me.lblIdentificador
        Dim txtIdentificadorTemp = Me.txtIdentificador
        Dim lblClienteTemp = Me.lblCliente
        Dim txtClienteTemp = Me.txtCliente
        Dim lblQuantidadeTemp = Me.lblQuantidade
        Dim txtQuantidadeTemp = Me.txtQuantidade
        Dim lblValorTemp = Me.lblValor
        Dim txtValorTemp = Me.txtValor

        ' Markers are collected first because the Controls collection cannot be changed while it
        ' is being enumerated.
        Dim marcadores As New List(Of PictureBox)
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is PictureBox AndAlso ctl IsNot detalhesTemp Then
                marcadores.Add(CType(ctl, PictureBox))
            End If
        Next

        ' Clear removes the controls without disposing them, so the references held above can be
        ' added back.
        Me.Controls.Clear()

        For Each marcador As PictureBox In marcadores
            If marcador.Region IsNot Nothing Then marcador.Region.Dispose()
            If marcador.BackgroundImage IsNot Nothing Then marcador.BackgroundImage.Dispose()
            marcador.Dispose()
        Next

        ' Controls added later sit lower in the z-order, so Detalhes, added last, lies behind its
        ' captions and boxes. Markers added afterwards by CriaUnidades lie behind all of them.
        Me.Controls.Add(lblStatusTemp)
        Me.Controls.Add(lblIdentificadorTemp)
        Me.Controls.Add(txtIdentificadorTemp)
        Me.Controls.Add(lblClienteTemp)
        Me.Controls.Add(txtClienteTemp)
        Me.Controls.Add(lblQuantidadeTemp)
        Me.Controls.Add(txtQuantidadeTemp)
        Me.Controls.Add(lblValorTemp)
        Me.Controls.Add(txtValorTemp)
        Me.Controls.Add(detalhesTemp)

        ' Emptied before CriaUnidades refills them, so index i again matches the i-th new marker.
        unidTop.Clear()
        unidleft.Clear()
        unidIdentificador.Clear()
        unidCliente.Clear()
        unidQuantidade.Clear()
        unidValor.Clear()
        unidStatus.Clear()
        unidTipoContrato.Clear()

        CriaUnidades()
    End Sub
End Class
