' Maps between a CInsOrcaGeInfo transfer object and the current row of the recordset this partial
' class wraps, and adds checks that run before the base class's AddNew, Insert, Alter and Delete.
' AddNew, Insert and Alter go through ValidaDados first, which rejects an info object whose string
' fields Obra_cio, Comp_cio or Ins_cio are Nothing. AddNew and GetInfoData copy field by field in
' opposite directions, and both keep null columns null through IsColumnNull and SetColumnNull.
' Delete removes the record through the base class and then drops the matching row from the loaded
' DefaultView, saving and restoring the cursor position and filter around the lookup.
Imports Talledex.UAU.DAL

Imports UAUADODB

Partial Public Class _CInsOrcaGe
	
    ''' <summary>
    ''' Single validation entry point shared by AddNew, Insert and Alter. The Catch only rethrows
    ''' with a bare Throw, which keeps the original stack trace, as in each Try block here.
    ''' </summary>
    Private Sub ValidaDados(objCInsOrcaGeInfo As CInsOrcaGeInfo)
        Try
            'Validação dos dados que não podem ser nulos
            ValidaDadosNotNull(objCInsOrcaGeInfo)

        Catch e As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Comp_cio As String, Empresa_cio As Short, Ins_cio As String, NumGe_cio As Integer, NumOrca_cio As Integer, Obra_cio As String)
    End Sub

    ''' <summary>
    ''' Only the three string fields are checked, because the numeric key fields such as Empresa_cio
    ''' (Short) and NumOrca_cio (Integer) cannot be Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objCInsOrcaGeInfo As CInsOrcaGeInfo)
        ' Collects the names of every missing field before throwing, so one exception reports them
        ' all. For example, with Obra_cio and Ins_cio both Nothing, the list is
        ' "Obra_cio,Ins_cio," with its trailing comma.
        Dim vazio As String
        vazio = ""

        Try
            If objCInsOrcaGeInfo.Obra_cio Is Nothing Then
                vazio &= "Obra_cio,"
            End If
            If objCInsOrcaGeInfo.Comp_cio Is Nothing Then
                vazio &= "Comp_cio,"
            End If
            If objCInsOrcaGeInfo.Ins_cio Is Nothing Then
                vazio &= "Ins_cio,"
            End If

            ' An empty list means all three fields were set. Otherwise ExceptionValoresInvalidos
            ' receives the list as its second argument and an empty string as its first.
            If Not ("" = vazio) Then
                Throw New ExceptionValoresInvalidos("", vazio)
            End If

        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Either fills a new row or overwrites the existing row with the same key, depending on what
    ''' the key search below finds.
    ''' </summary>
    Public Overloads Sub AddNew(objCInsOrcaGeInfo As CInsOrcaGeInfo)

        Try

            ValidaDados(objCInsOrcaGeInfo)
            ' When rows are already loaded, the key is looked up first. If it is found, the cursor
            ' stays on that row and the assignments below overwrite it instead of adding a
            ' duplicate, and only EOF after the search leads to a new row. When nothing is loaded,
            ' a new row is always added without a search.
            If RowCount <> 0 Then
                ' Tenta carregar o objCInsOrcaGeInfo para saber se já existe
                Me.FindByPrimaryKey(objCInsOrcaGeInfo)
                ' Caso não exista ele executa o AddNew
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key fields, Encargo_cio and NumGe_cio are copied as they are. Every other column
            ' goes through IsColumnNull, so a null on the info object becomes SetColumnNull on the
            ' row rather than the property's default value. Num_cio is not assigned here.
            Me.Empresa_cio = objCInsOrcaGeInfo.Empresa_cio
            Me.Obra_cio = objCInsOrcaGeInfo.Obra_cio
            Me.NumOrca_cio = objCInsOrcaGeInfo.NumOrca_cio
            Me.Comp_cio = objCInsOrcaGeInfo.Comp_cio
            Me.Ins_cio = objCInsOrcaGeInfo.Ins_cio
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.Coef_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.Coef_cio)
            Else
                Me.Coef_cio = objCInsOrcaGeInfo.Coef_cio
            End If
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.TIns_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.TIns_cio)
            Else
                Me.TIns_cio = objCInsOrcaGeInfo.TIns_cio
            End If
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.Preco_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.Preco_cio)
            Else
                Me.Preco_cio = objCInsOrcaGeInfo.Preco_cio
            End If
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.Moeda_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.Moeda_cio)
            Else
                Me.Moeda_cio = objCInsOrcaGeInfo.Moeda_cio
            End If
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.DtCot_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.DtCot_cio)
            Else
                Me.DtCot_cio = objCInsOrcaGeInfo.DtCot_cio
            End If
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.Tipo_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.Tipo_cio)
            Else
                Me.Tipo_cio = objCInsOrcaGeInfo.Tipo_cio
            End If
            Me.Encargo_cio = objCInsOrcaGeInfo.Encargo_cio
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.CategGrupo_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.CategGrupo_cio)
            Else
                Me.CategGrupo_cio = objCInsOrcaGeInfo.CategGrupo_cio
            End If
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.CoefProd_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.CoefProd_cio)
            Else
                Me.CoefProd_cio = objCInsOrcaGeInfo.CoefProd_cio
            End If
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.CoefImprod_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.CoefImprod_cio)
            Else
                Me.CoefImprod_cio = objCInsOrcaGeInfo.CoefImprod_cio
            End If
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.DMT_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.DMT_cio)
            Else
                Me.DMT_cio = objCInsOrcaGeInfo.DMT_cio
            End If
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.PrecoImprod_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.PrecoImprod_cio)
            Else
                Me.PrecoImprod_cio = objCInsOrcaGeInfo.PrecoImprod_cio
            End If
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.CivilPes_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.CivilPes_cio)
            Else
                Me.CivilPes_cio = objCInsOrcaGeInfo.CivilPes_cio
            End If
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.Anexos_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.Anexos_cio)
            Else
                Me.Anexos_cio = objCInsOrcaGeInfo.Anexos_cio
            End If
            If objCInsOrcaGeInfo.IsColumnNull(objCInsOrcaGeInfo.ColumnNames.ProdEq_cio) Then
                Me.SetColumnNull(objCInsOrcaGeInfo.ColumnNames.ProdEq_cio)
            Else
                Me.ProdEq_cio = objCInsOrcaGeInfo.ProdEq_cio
            End If
            Me.NumGe_cio = objCInsOrcaGeInfo.NumGe_cio

        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, hands the whole info object to the base insert, and then returns Num_cio as it
    ''' stands on that object afterwards. Any value the base call writes back there is therefore
    ''' what the caller receives.
    ''' </summary>
    Public Function Insert(objCInsOrcaGeInfo As CInsOrcaGeInfo) As Integer
        Try

            ValidaDados(objCInsOrcaGeInfo)
            MyBase.Insert(objCInsOrcaGeInfo)
            Return objCInsOrcaGeInfo.Num_cio

        Catch e As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same validation as Insert, then the base update with the whole info object. Within this
    ''' method the loaded rows are not repositioned or edited.
    ''' </summary>
    Public Sub Alter(objCInsOrcaGeInfo As CInsOrcaGeInfo)
        Try

            ValidaDados(objCInsOrcaGeInfo)
            MyBase.Alter(objCInsOrcaGeInfo)

        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload that wraps the six key values in an info object and delegates to the
    ''' overload below. Non-key fields stay at their defaults.
    ''' </summary>
    Public Overloads Sub Delete(Comp_cio As String, Empresa_cio As Short, Ins_cio As String, NumGe_cio As Integer, NumOrca_cio As Integer, Obra_cio As String)
        Try
            ValidaDELETE(Comp_cio, Empresa_cio, Ins_cio, NumGe_cio, NumOrca_cio, Obra_cio)
            Dim objCInsOrcaGeInfo As New CInsOrcaGeInfo()
            objCInsOrcaGeInfo.Comp_cio = Comp_cio
            objCInsOrcaGeInfo.Empresa_cio = Empresa_cio
            objCInsOrcaGeInfo.Ins_cio = Ins_cio
            objCInsOrcaGeInfo.NumGe_cio = NumGe_cio
            objCInsOrcaGeInfo.NumOrca_cio = NumOrca_cio
            objCInsOrcaGeInfo.Obra_cio = Obra_cio
            Delete(objCInsOrcaGeInfo)

        Catch e As Exception
            Throw
        End Try

    End Sub

    Public Overloads Sub Delete(objCInsOrcaGeInfo As CInsOrcaGeInfo)
        Dim obj As New CInsOrcaGe()
        Try

            ValidaDELETE(objCInsOrcaGeInfo.Comp_cio, objCInsOrcaGeInfo.Empresa_cio, objCInsOrcaGeInfo.Ins_cio, objCInsOrcaGeInfo.NumGe_cio, objCInsOrcaGeInfo.NumOrca_cio, objCInsOrcaGeInfo.Obra_cio)

            ' The base delete runs first. The block below only keeps the in-memory recordset in
            ' step with it and is skipped when no rows are loaded.
            MyBase.Delete(objCInsOrcaGeInfo)

            If (Not RowCount = 0) Then
                ' Position and filter are saved before FindByPrimaryKey because the search moves
                ' the cursor. RestaurarPosicaoFiltro puts them back afterwards, whether or not the
                ' key was found.
                ArmazenarPosicaoEFiltro()
                ' A separate info object carrying just the six key fields is used for the search.
                Dim cCInsOrcaGelInfo As New CInsOrcaGeInfo()
                cCInsOrcaGelInfo.Comp_cio = objCInsOrcaGeInfo.Comp_cio
                cCInsOrcaGelInfo.Empresa_cio = objCInsOrcaGeInfo.Empresa_cio
                cCInsOrcaGelInfo.Ins_cio = objCInsOrcaGeInfo.Ins_cio
                cCInsOrcaGelInfo.NumGe_cio = objCInsOrcaGeInfo.NumGe_cio
                cCInsOrcaGelInfo.NumOrca_cio = objCInsOrcaGeInfo.NumOrca_cio
                cCInsOrcaGelInfo.Obra_cio = objCInsOrcaGeInfo.Obra_cio
                FindByPrimaryKey(cCInsOrcaGelInfo)
                If Not DefaultView.EOF Then
                    ' Deletes only the current row found by the search and accepts the change for
                    ' that row alone with adAffectCurrent, so the other rows are left as they
                    ' were.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If

        Catch e As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, EOF or BOF is set, and
    ''' the new object comes back with its defaults.
    ''' </summary>
    Public Function GetInfoData() As CInsOrcaGeInfo
        Dim objCInsOrcaGeInfo As New CInsOrcaGeInfo()

        If DefaultView.EOF Or DefaultView.BOF Then
            Return objCInsOrcaGeInfo
        End If

        objCInsOrcaGeInfo.Empresa_cio = Empresa_cio
        objCInsOrcaGeInfo.Obra_cio = Obra_cio
        objCInsOrcaGeInfo.NumOrca_cio = NumOrca_cio
        objCInsOrcaGeInfo.Comp_cio = Comp_cio
        objCInsOrcaGeInfo.Ins_cio = Ins_cio
        ' A null column is skipped, so that property keeps the info object's default. This mirrors
        ' the null handling in AddNew.
        If Not Me.IsColumnNull("Coef_cio") Then
            objCInsOrcaGeInfo.Coef_cio = Coef_cio
        End If
        If Not Me.IsColumnNull("TIns_cio") Then
            objCInsOrcaGeInfo.TIns_cio = TIns_cio
        End If
        If Not Me.IsColumnNull("Preco_cio") Then
            objCInsOrcaGeInfo.Preco_cio = Preco_cio
        End If
        If Not Me.IsColumnNull("Moeda_cio") Then
            objCInsOrcaGeInfo.Moeda_cio = Moeda_cio
        End If
        If Not Me.IsColumnNull("DtCot_cio") Then
            objCInsOrcaGeInfo.DtCot_cio = DtCot_cio
        End If
        If Not Me.IsColumnNull("Tipo_cio") Then
            objCInsOrcaGeInfo.Tipo_cio = Tipo_cio
        End If
        ' Encargo_cio is copied without a null check, just as AddNew assigns it without one.
        objCInsOrcaGeInfo.Encargo_cio = Encargo_cio
        If Not Me.IsColumnNull("CategGrupo_cio") Then
            objCInsOrcaGeInfo.CategGrupo_cio = CategGrupo_cio
        End If
        If Not Me.IsColumnNull("CoefProd_cio") Then
            objCInsOrcaGeInfo.CoefProd_cio = CoefProd_cio
        End If
        If Not Me.IsColumnNull("CoefImprod_cio") Then
            objCInsOrcaGeInfo.CoefImprod_cio = CoefImprod_cio
        End If
        If Not Me.IsColumnNull("DMT_cio") Then
            objCInsOrcaGeInfo.DMT_cio = DMT_cio
        End If
        If Not Me.IsColumnNull("PrecoImprod_cio") Then
            objCInsOrcaGeInfo.PrecoImprod_cio = PrecoImprod_cio
        End If
        If Not Me.IsColumnNull("CivilPes_cio") Then
            objCInsOrcaGeInfo.CivilPes_cio = CivilPes_cio
        End If
        If Not Me.IsColumnNull("Anexos_cio") Then
            objCInsOrcaGeInfo.Anexos_cio = Anexos_cio
        End If
        If Not Me.IsColumnNull("ProdEq_cio") Then
            objCInsOrcaGeInfo.ProdEq_cio = ProdEq_cio
        End If
        objCInsOrcaGeInfo.NumGe_cio = NumGe_cio
        ' Num_cio is copied out here, although AddNew does not write it.
        objCInsOrcaGeInfo.Num_cio = Num_cio

        Return objCInsOrcaGeInfo
    End Function

End Class
