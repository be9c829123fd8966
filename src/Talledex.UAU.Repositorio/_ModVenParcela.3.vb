' Maps rows of the table named by QuerySource, keyed by NumMven_MvPar and Num_MvPar, to
' ModVenParcelaInfo objects and builds the ADO commands that insert, update and delete those rows.
' CreateParameters fixes a single parameter order that the insert and update commands share, while
' the delete command uses only the two key parameters. The public AddNew, Insert and Alter first
' check three required fields and then hand the info object to the base class, and Delete also
' drops the matching row from the loaded rows. GetInfoData reads the current row back into a new
' info object.
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ModVenParcela
  Inherits SqlClientEntity

#Region "Properties Region"
  ''' <summary>
  ''' String view of the BegEndParc_MvPar column, converted through GetByteAsString and
  ''' SetByteAsString, where an empty string and a database null stand for each other.
  ''' </summary>
  Public Overridable Property s_BegEndParc_MvPar() As String
    Get
      ' A null column reads as String.Empty instead of reaching the byte conversion.
      If IsColumnNull("BegEndParc_MvPar") Then
        Return String.Empty
      End If
      Return GetByteAsString(MyBase.GetField(fields.BegEndParc_MvPar, "BegEndParc_MvPar"))
    End Get
    Set(ByVal Value As String)
      ' In Visual Basic, Nothing compares equal to String.Empty, so assigning either one stores a
      ' database null, and reading that column back gives String.Empty.
      If String.Empty = Value Then
        SetColumnNull("BegEndParc_MvPar")
        Return
      End If
      Me.BegEndParc_MvPar = MyBase.SetByteAsString(Value)
    End Set
  End Property
#End Region

#Region "Where Clause"
  ''' <summary>
  ''' The clause is created on first access and then reused, so every condition added through Where
  ''' builds up on one shared object for this entity.
  ''' </summary>
  Public ReadOnly Property Where() As WhereClause
    Get
      If _whereClause Is Nothing Then
        _whereClause = New WhereClause(Me)
      End If

      Return _whereClause
    End Get
  End Property
#End Region

#Region "AggregateClause"
  ''' <summary>
  ''' Created lazily like Where, so repeated reads return the same AggregateClause bound to this
  ''' entity.
  ''' </summary>
  Public ReadOnly Property Aggregate() As AggregateClause
    Get
      If _aggregateClause Is Nothing Then
        _aggregateClause = New AggregateClause(Me)
      End If

      Return _aggregateClause
    End Get
  End Property
#End Region

#Region "SqlAdo Persistence"

#Region "Insert Command"

  ''' <summary>
  ''' The column list and the placeholders come from the same parameter collection in the same
  ''' order, so each positional ? lines up with its column.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As UAUADODB.Command

    Dim cmdInsert As UAUADODB.Command = New UAUADODB.CommandClass()
    Dim strNameColumns As New StringBuilder
    Dim strValuesColumns As New StringBuilder

    cmdInsert.CommandType = UAUADODB.CommandTypeEnum.adCmdText

    ' CreateParameters always appends parameters, so both builders hold text and the
    ' trailing-comma trim below never works on an empty builder.
    Me.CreateParameters(cmdInsert)

    Dim p As UAUADODB.Parameter

    For Each p In cmdInsert.Parameters
      strNameColumns.Append("[")
      ' The column name is the parameter name with every @ removed, so each parameter name has to
      ' match its column name apart from the @.
      strNameColumns.Append(p.Name.Replace("@", ""))
      strNameColumns.Append("],")
      strValuesColumns.Append("?,")
    Next

    ' Each builder drops its last character, the trailing comma. For the first two parameters this
    ' gives "[NumMven_MvPar],[Num_MvPar]" and "?,?".
    cmdInsert.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
    Me.QuerySource, _
    strNameColumns.ToString(0, strNameColumns.Length - 1), _
    strValuesColumns.ToString(0, strValuesColumns.Length - 1))

    Return cmdInsert

  End Function
#End Region

#Region "Update Command"
  ''' <summary>
  ''' Uses the same parameter set and order as the insert command, and GetSQLUpdate builds the
  ''' statement text from that collection.
  ''' </summary>
  Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

    Dim cmdUpdate As UAUADODB.Command = New UAUADODB.CommandClass()
    cmdUpdate.CommandType = UAUADODB.CommandTypeEnum.adCmdText

    Me.CreateParameters(cmdUpdate)
    ' The text is built after the parameters are appended because GetSQLUpdate reads them from
    ' cmdUpdate.Parameters.
    cmdUpdate.CommandText = Me.GetSQLUpdate(cmdUpdate.Parameters)

    Return cmdUpdate

  End Function

#End Region

#Region "Delete Command"
  ''' <summary>
  ''' Only the two key parameters are attached, in the same order that GetPrimaryKeyFields lists the
  ''' key.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

    Dim strSqlWherePk As New StringBuilder

    Dim cmdDelete As UAUADODB.Command = New UAUADODB.CommandClass

    cmdDelete.CommandType = UAUADODB.CommandTypeEnum.adCmdText
    cmdDelete.Parameters.Append(Parameters.NumMven_MvPar)
    cmdDelete.Parameters.Append(Parameters.Num_MvPar)

    ' The command text begins with what CriaDeclaracaoParametros builds from the two key
    ' parameters, and the DELETE statement is appended after it, so this assignment must happen
    ' before the concatenation below.
    cmdDelete.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDelete)

    With cmdDelete
      .CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
    End With

    Return cmdDelete

  End Function

#End Region

  ''' <summary>
  ''' The order of these appends is the column order of the INSERT statement and the order of its
  ''' placeholders. Moving, adding or removing a line changes both together, and the update command
  ''' also receives this collection.
  ''' </summary>
  Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

    ' The two key columns come first, matching GetPrimaryKeyFields.
    cmd.Parameters.Append(Parameters.NumMven_MvPar)
    cmd.Parameters.Append(Parameters.Num_MvPar)
    cmd.Parameters.Append(Parameters.TipoPar_MvPar)
    cmd.Parameters.Append(Parameters.Qtde_MvPar)
    cmd.Parameters.Append(Parameters.Reajuste_MvPar)
    cmd.Parameters.Append(Parameters.PlanoIdx_MvPar)
    cmd.Parameters.Append(Parameters.Juros_MvPar)
    cmd.Parameters.Append(Parameters.Amortizacao_MvPar)
    cmd.Parameters.Append(Parameters.PossuiCorrecao_MvPar)
    cmd.Parameters.Append(Parameters.Frequencia_MvPar)
    cmd.Parameters.Append(Parameters.PorcParc_MvPar)
    cmd.Parameters.Append(Parameters.DtJurosComJuros_MvPar)
    cmd.Parameters.Append(Parameters.DataIniParc_MvPar)
    cmd.Parameters.Append(Parameters.BuscaDtContrParc_MvPar)
    cmd.Parameters.Append(Parameters.DataIniReaj_MvPar)
    cmd.Parameters.Append(Parameters.BuscaDtContrReaj_MvPar)
    cmd.Parameters.Append(Parameters.TipoValor_MvPar)
    cmd.Parameters.Append(Parameters.QtdeParcelaCalculado_MvPar)
    cmd.Parameters.Append(Parameters.DataIniJuros_MvPar)
    cmd.Parameters.Append(Parameters.BuscaDtContrJuros_MvPar)
    cmd.Parameters.Append(Parameters.PorcSegJuros_MvPar)
    cmd.Parameters.Append(Parameters.DataSegJuros_MvPar)
    cmd.Parameters.Append(Parameters.CarenciaAtraso_mvpar)
    cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_mvpar)
    cmd.Parameters.Append(Parameters.CobrarJurosProRata_mvpar)
    cmd.Parameters.Append(Parameters.QtdDifMesesDtContrReaj_MvPar)
    cmd.Parameters.Append(Parameters.QtdDifMesesDtContrJuros_MvPar)
    cmd.Parameters.Append(Parameters.QtdDifMesesDtContrParc_MvPar)
    cmd.Parameters.Append(Parameters.CobrarJurosProRataPrimeiroMes_MvPar)
    cmd.Parameters.Append(Parameters.Competencia_MvPar)
    cmd.Parameters.Append(Parameters.TipoParcContrato_MvPar)
    cmd.Parameters.Append(Parameters.NumCtp_MvPar)
    cmd.Parameters.Append(Parameters.OrigemCusta_MvPar)
    cmd.Parameters.Append(Parameters.CobrarMulta_MvPar)
    cmd.Parameters.Append(Parameters.CobrarJurosAtr_MvPar)
    cmd.Parameters.Append(Parameters.CobrarTxAdm_MvPar)
    cmd.Parameters.Append(Parameters.CobrarImposto_MvPar)
    cmd.Parameters.Append(Parameters.CobrarCorrecao_MvPar)
    cmd.Parameters.Append(Parameters.CobrarCPMF_MvPar)
    cmd.Parameters.Append(Parameters.RepassarLocador_MvPar)
    cmd.Parameters.Append(Parameters.BegEndParc_MvPar)

  End Sub

  ''' <summary>
  ''' Returns the composite key in the order NumMven_MvPar, Num_MvPar, the same order in which the
  ''' delete command appends its parameters.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
    Return New String() {"NumMven_MvPar", "Num_MvPar"}
  End Function

#End Region

#Region "Item"
  ''' <summary>
  ''' Index is zero-based and is clamped to the loaded rows. Values of zero or less go to the
  ''' first row. Values of RowCount or more step RowCount - 1 times from the first row, to the
  ''' last row. For example, with RowCount 3 and Index 5, the cursor moves 2 times.
  ''' </summary>
  Public Sub Item(ByVal Index As Integer)
    Dim i As Integer

    ' When RowCount is 0, every non-negative Index takes this branch, and the loop below runs zero
    ' times, leaving the cursor just after Rewind.
    If Index >= Me.RowCount Then

      Me.Rewind()

      For i = 0 To Me.RowCount - 2
        Me.MoveNext()
      Next

    ElseIf Index <= 0 Then
      Me.Rewind()
    Else
      Me.Rewind()

      ' Index steps from the first row reach the wanted row. For Index 2, i takes the values 0 and
      ' 1, so MoveNext runs twice and the cursor lands on the third row.
      For i = 0 To Index - 1
        Me.MoveNext()
      Next

    End If

  End Sub
#End Region

#Region "Join Proxy"
  ''' <summary>
  ''' The proxy is created once per entity, and only at that moment is it registered with the query.
  ''' </summary>
  Public ReadOnly Property Joins() As JoinsProxy
    Get
      If _joins Is Nothing Then
        _joins = New JoinsProxy()
        ' SetJoins is called only when the proxy is first created, so later reads return the same
        ' object that the query already holds.
        Me.Query.SetJoins(_joins)
      End If

      Return _joins
    End Get
  End Property

#End Region

#Region "Estruturas de métodos não removíveis"
  ''' <summary>
  ''' Every check that runs before a save goes through this one method, and for now it only calls
  ''' the not-null check.
  ''' </summary>
  Private Sub ValidaDados(ByVal objModVenParcelaInfo As ModVenParcelaInfo)
    Try
      ValidaDadosNotNull(objModVenParcelaInfo)
    Catch ex As Exception
      Throw
    End Try
  End Sub
  Private Sub ValidaDELETE(ByVal NumMven_MvPar As Int32, ByVal Num_MvPar As Int32)
    Try
    Catch ex As Exception
      Throw
    End Try
  End Sub
  ''' <summary>
  ''' Gathers the names of the required fields that are Nothing into one comma-separated string with
  ''' a trailing comma. For example, a missing TipoPar_MvPar and Frequencia_MvPar gives
  ''' "TipoPar_MvPar,Frequencia_MvPar,".
  ''' </summary>
  Private Sub ValidaDadosNotNull(ByVal objModVenParcelaInfo As ModVenParcelaInfo)
    Dim strCamposOriginarioException As String = ""
    Try
      If objModVenParcelaInfo.TipoPar_MvPar Is Nothing Then
        strCamposOriginarioException &= "TipoPar_MvPar,"
      End If

      If objModVenParcelaInfo.Reajuste_MvPar Is Nothing Then
        strCamposOriginarioException &= "Reajuste_MvPar,"
      End If

      If objModVenParcelaInfo.Frequencia_MvPar Is Nothing Then
        strCamposOriginarioException &= "Frequencia_MvPar,"
      End If

      ' The exception is raised only when at least one name was collected, and all missing fields
      ' are reported together instead of stopping at the first one.
      If Not strCamposOriginarioException = "" Then
        Throw New ExceptionValoresInvalidos("", strCamposOriginarioException)
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub
  ''' <summary>
  ''' Validation runs first, so a missing required field throws before any row is added or changed.
  ''' </summary>
  Public Overloads Sub AddNew(ByVal objModVenParcelaInfo As ModVenParcelaInfo)
    Try
      ValidaDados(objModVenParcelaInfo)
      ' When rows are loaded, FindByPrimaryKey looks for the key. If a row is found, it is
      ' overwritten in place, and a new row is added only when the search ends at EOF. With no
      ' loaded rows, a new row is always added.
      If Not Me.RowCount = 0 Then
        Me.FindByPrimaryKey(objModVenParcelaInfo)
        If Me.DefaultView.EOF Then
          MyBase.AddNew()
        End If
      Else
        MyBase.AddNew()
      End If
      ' All the assignments below write into whichever row the branch above left current, the
      ' found row or the new one.
      NumMven_MvPar = objModVenParcelaInfo.NumMven_MvPar
      Num_MvPar = objModVenParcelaInfo.Num_MvPar
      TipoPar_MvPar = objModVenParcelaInfo.TipoPar_MvPar
      Qtde_MvPar = objModVenParcelaInfo.Qtde_MvPar
      Reajuste_MvPar = objModVenParcelaInfo.Reajuste_MvPar
      PlanoIdx_MvPar = objModVenParcelaInfo.PlanoIdx_MvPar
      Juros_MvPar = objModVenParcelaInfo.Juros_MvPar
      Amortizacao_MvPar = objModVenParcelaInfo.Amortizacao_MvPar
      PossuiCorrecao_MvPar = objModVenParcelaInfo.PossuiCorrecao_MvPar
      Frequencia_MvPar = objModVenParcelaInfo.Frequencia_MvPar
      PorcParc_MvPar = objModVenParcelaInfo.PorcParc_MvPar
      DtJurosComJuros_MvPar = objModVenParcelaInfo.DtJurosComJuros_MvPar
      ' Nullable columns are copied by checking for null on the info object and then calling
      ' SetColumnNull here, because assigning the typed property cannot carry a null. The same
      ' pattern is used for the date, PorcSegJuros, NumCtp and OrigemCusta columns.
      If objModVenParcelaInfo.IsColumnNull(objModVenParcelaInfo.ColumnNames.DataIniParc_MvPar) Then
        Me.SetColumnNull(objModVenParcelaInfo.ColumnNames.DataIniParc_MvPar)
      Else
        DataIniParc_MvPar = objModVenParcelaInfo.DataIniParc_MvPar
      End If
      BuscaDtContrParc_MvPar = objModVenParcelaInfo.BuscaDtContrParc_MvPar
      If objModVenParcelaInfo.IsColumnNull(objModVenParcelaInfo.ColumnNames.DataIniReaj_MvPar) Then
        Me.SetColumnNull(objModVenParcelaInfo.ColumnNames.DataIniReaj_MvPar)
      Else
        DataIniReaj_MvPar = objModVenParcelaInfo.DataIniReaj_MvPar
      End If
      BuscaDtContrReaj_MvPar = objModVenParcelaInfo.BuscaDtContrReaj_MvPar
      TipoValor_MvPar = objModVenParcelaInfo.TipoValor_MvPar
      QtdeParcelaCalculado_MvPar = objModVenParcelaInfo.QtdeParcelaCalculado_MvPar
      If objModVenParcelaInfo.IsColumnNull(objModVenParcelaInfo.ColumnNames.DataIniJuros_MvPar) Then
        Me.SetColumnNull(objModVenParcelaInfo.ColumnNames.DataIniJuros_MvPar)
      Else
        DataIniJuros_MvPar = objModVenParcelaInfo.DataIniJuros_MvPar
      End If
      BuscaDtContrJuros_MvPar = objModVenParcelaInfo.BuscaDtContrJuros_MvPar
      If objModVenParcelaInfo.IsColumnNull(objModVenParcelaInfo.ColumnNames.PorcSegJuros_MvPar) Then
        Me.SetColumnNull(objModVenParcelaInfo.ColumnNames.PorcSegJuros_MvPar)
      Else
        PorcSegJuros_MvPar = objModVenParcelaInfo.PorcSegJuros_MvPar
      End If
      If objModVenParcelaInfo.IsColumnNull(objModVenParcelaInfo.ColumnNames.DataSegJuros_MvPar) Then
        Me.SetColumnNull(objModVenParcelaInfo.ColumnNames.DataSegJuros_MvPar)
      Else
        DataSegJuros_MvPar = objModVenParcelaInfo.DataSegJuros_MvPar
      End If
      CarenciaAtraso_mvpar = objModVenParcelaInfo.CarenciaAtraso_mvpar
      CarenciaAtrasoCorrecao_mvpar = objModVenParcelaInfo.CarenciaAtrasoCorrecao_mvpar
      CobrarJurosProRata_mvpar = objModVenParcelaInfo.CobrarJurosProRata_mvpar
      QtdDifMesesDtContrReaj_MvPar = objModVenParcelaInfo.QtdDifMesesDtContrReaj_MvPar
      QtdDifMesesDtContrJuros_MvPar = objModVenParcelaInfo.QtdDifMesesDtContrJuros_MvPar
      QtdDifMesesDtContrParc_MvPar = objModVenParcelaInfo.QtdDifMesesDtContrParc_MvPar
      CobrarJurosProRataPrimeiroMes_MvPar = objModVenParcelaInfo.CobrarJurosProRataPrimeiroMes_MvPar
      Competencia_MvPar = objModVenParcelaInfo.Competencia_MvPar
      TipoParcContrato_MvPar = objModVenParcelaInfo.TipoParcContrato_MvPar
      If objModVenParcelaInfo.IsColumnNull(objModVenParcelaInfo.ColumnNames.NumCtp_MvPar) Then
        Me.SetColumnNull(objModVenParcelaInfo.ColumnNames.NumCtp_MvPar)
      Else
        NumCtp_MvPar = objModVenParcelaInfo.NumCtp_MvPar
      End If
      If objModVenParcelaInfo.IsColumnNull(objModVenParcelaInfo.ColumnNames.OrigemCusta_MvPar) Then
        Me.SetColumnNull(objModVenParcelaInfo.ColumnNames.OrigemCusta_MvPar)
      Else
        OrigemCusta_MvPar = objModVenParcelaInfo.OrigemCusta_MvPar
      End If
      CobrarMulta_MvPar = objModVenParcelaInfo.CobrarMulta_MvPar
      CobrarJurosAtr_MvPar = objModVenParcelaInfo.CobrarJurosAtr_MvPar
      CobrarTxAdm_MvPar = objModVenParcelaInfo.CobrarTxAdm_MvPar
      CobrarImposto_MvPar = objModVenParcelaInfo.CobrarImposto_MvPar
      CobrarCorrecao_MvPar = objModVenParcelaInfo.CobrarCorrecao_MvPar
      CobrarCPMF_MvPar = objModVenParcelaInfo.CobrarCPMF_MvPar
      RepassarLocador_MvPar = objModVenParcelaInfo.RepassarLocador_MvPar
      BegEndParc_MvPar = objModVenParcelaInfo.BegEndParc_MvPar
    Catch ex As Exception
      Throw
    End Try
  End Sub
  ''' <summary>
  ''' Validates the required fields, then passes the whole info object to the base Insert, which
  ''' does the saving.
  ''' </summary>
  Public Sub Insert(ByVal objModVenParcelaInfo As ModVenParcelaInfo)
    Try
      ValidaDados(objModVenParcelaInfo)
      MyBase.Insert(objModVenParcelaInfo)
    Catch ex As Exception
      Throw
    End Try
  End Sub
  ''' <summary>
  ''' Same order as Insert: the not-null check first, then the base Alter with the same info object.
  ''' </summary>
  Public Sub Alter(ByVal objModVenParcelaInfo As ModVenParcelaInfo)
    Try
      ValidaDados(objModVenParcelaInfo)
      MyBase.Alter(objModVenParcelaInfo)
    Catch ex As Exception
      Throw
    End Try
  End Sub
  ''' <summary>
  ''' Builds an info object that holds only the two key values and sends it to the info overload, so
  ''' both Delete overloads follow one path.
  ''' </summary>
  Public Sub Delete(ByVal NumMven_MvPar As Int32, ByVal Num_MvPar As Int32)
    Try
      ValidaDELETE(NumMven_MvPar, Num_MvPar)
      Dim objModVenParcelaInfo As New ModVenParcelaInfo
      objModVenParcelaInfo.NumMven_MvPar = NumMven_MvPar
      objModVenParcelaInfo.Num_MvPar = Num_MvPar
      Me.Delete(objModVenParcelaInfo)
    Catch ex As Exception
      Throw
    End Try
  End Sub
  ''' <summary>
  ''' Deletes through the base class first. Then, if rows are loaded, it removes the row with the
  ''' same key from them, so the entity no longer shows the deleted key.
  ''' </summary>
  Public Sub Delete(ByVal objModVenParcelaInfo As ModVenParcelaInfo)
    Dim [MyClass] As BusinessEntity = New ModVenParcela
    Try
      ValidaDELETE(objModVenParcelaInfo.NumMven_MvPar, objModVenParcelaInfo.Num_MvPar)
      ' If the base Delete throws, the steps below never run, and the loaded rows stay as they
      ' were.
      MyBase.Delete(objModVenParcelaInfo)
      If Not Me.RowCount = 0 Then
        ' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor and
        ' RestaurarPosicaoFiltro puts it back afterwards.
        Me.ArmazenarPosicaoEFiltro()
        Dim objModVenParcelaInfoPk As New ModVenParcelaInfo
        objModVenParcelaInfoPk.NumMven_MvPar = objModVenParcelaInfo.NumMven_MvPar
        objModVenParcelaInfoPk.Num_MvPar = objModVenParcelaInfo.Num_MvPar
        ' The search uses a new info object holding only the key fields, so other values on the
        ' caller's object have no effect on which row is found.
        Me.FindByPrimaryKey(objModVenParcelaInfoPk)
        If Not Me.DefaultView.EOF Then
          ' Only the current row, the one found by key, is deleted from the view, and
          ' AcceptChanges is applied to that same row. When no row matches, the search ends at EOF
          ' and nothing is removed.
          Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
          Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
        End If
        ' The position and filter are restored whether or not a matching row was found.
        Me.RestaurarPosicaoFiltro()
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub
  ''' <summary>
  ''' A new, unfilled info object is returned when the view is at EOF or at BOF, so that there is
  ''' no current row.
  ''' </summary>
  Public Function GetInfoData() As ModVenParcelaInfo
    ' The info object is filled from the current row only when there is one, and otherwise it
    ' comes back with its defaults.
    Dim objModVenParcelaInfo As New ModVenParcelaInfo
    If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
      objModVenParcelaInfo.NumMven_MvPar = NumMven_MvPar
      objModVenParcelaInfo.Num_MvPar = Num_MvPar
      objModVenParcelaInfo.TipoPar_MvPar = TipoPar_MvPar
      objModVenParcelaInfo.Qtde_MvPar = Qtde_MvPar
      objModVenParcelaInfo.Reajuste_MvPar = Reajuste_MvPar
      objModVenParcelaInfo.PlanoIdx_MvPar = PlanoIdx_MvPar
      objModVenParcelaInfo.Juros_MvPar = Juros_MvPar
      objModVenParcelaInfo.Amortizacao_MvPar = Amortizacao_MvPar
      objModVenParcelaInfo.PossuiCorrecao_MvPar = PossuiCorrecao_MvPar
      objModVenParcelaInfo.Frequencia_MvPar = Frequencia_MvPar
      objModVenParcelaInfo.PorcParc_MvPar = PorcParc_MvPar
      objModVenParcelaInfo.DtJurosComJuros_MvPar = DtJurosComJuros_MvPar
      ' Null nullable columns are skipped, so the info object keeps its own default for them. This
      ' covers the same seven columns that AddNew sets to null.
      If Not IsColumnNull("DataIniParc_MvPar") Then
        objModVenParcelaInfo.DataIniParc_MvPar = DataIniParc_MvPar
      End If
      objModVenParcelaInfo.BuscaDtContrParc_MvPar = BuscaDtContrParc_MvPar
      If Not IsColumnNull("DataIniReaj_MvPar") Then
        objModVenParcelaInfo.DataIniReaj_MvPar = DataIniReaj_MvPar
      End If
      objModVenParcelaInfo.BuscaDtContrReaj_MvPar = BuscaDtContrReaj_MvPar
      objModVenParcelaInfo.TipoValor_MvPar = TipoValor_MvPar
      objModVenParcelaInfo.QtdeParcelaCalculado_MvPar = QtdeParcelaCalculado_MvPar
      If Not IsColumnNull("DataIniJuros_MvPar") Then
        objModVenParcelaInfo.DataIniJuros_MvPar = DataIniJuros_MvPar
      End If
      objModVenParcelaInfo.BuscaDtContrJuros_MvPar = BuscaDtContrJuros_MvPar
      If Not IsColumnNull("PorcSegJuros_MvPar") Then
        objModVenParcelaInfo.PorcSegJuros_MvPar = PorcSegJuros_MvPar
      End If
      If Not IsColumnNull("DataSegJuros_MvPar") Then
        objModVenParcelaInfo.DataSegJuros_MvPar = DataSegJuros_MvPar
      End If
      objModVenParcelaInfo.CarenciaAtraso_mvpar = CarenciaAtraso_mvpar
      objModVenParcelaInfo.CarenciaAtrasoCorrecao_mvpar = CarenciaAtrasoCorrecao_mvpar
      objModVenParcelaInfo.CobrarJurosProRata_mvpar = CobrarJurosProRata_mvpar
      objModVenParcelaInfo.QtdDifMesesDtContrReaj_MvPar = QtdDifMesesDtContrReaj_MvPar
      objModVenParcelaInfo.QtdDifMesesDtContrJuros_MvPar = QtdDifMesesDtContrJuros_MvPar
      objModVenParcelaInfo.QtdDifMesesDtContrParc_MvPar = QtdDifMesesDtContrParc_MvPar
      objModVenParcelaInfo.CobrarJurosProRataPrimeiroMes_MvPar = CobrarJurosProRataPrimeiroMes_MvPar
      objModVenParcelaInfo.Competencia_MvPar = Competencia_MvPar
      objModVenParcelaInfo.TipoParcContrato_MvPar = TipoParcContrato_MvPar
      If Not IsColumnNull("NumCtp_MvPar") Then
        objModVenParcelaInfo.NumCtp_MvPar = NumCtp_MvPar
      End If
      If Not IsColumnNull("OrigemCusta_MvPar") Then
        objModVenParcelaInfo.OrigemCusta_MvPar = OrigemCusta_MvPar
      End If
      objModVenParcelaInfo.CobrarMulta_MvPar = CobrarMulta_MvPar
      objModVenParcelaInfo.CobrarJurosAtr_MvPar = CobrarJurosAtr_MvPar
      objModVenParcelaInfo.CobrarTxAdm_MvPar = CobrarTxAdm_MvPar
      objModVenParcelaInfo.CobrarImposto_MvPar = CobrarImposto_MvPar
      objModVenParcelaInfo.CobrarCorrecao_MvPar = CobrarCorrecao_MvPar
      objModVenParcelaInfo.CobrarCPMF_MvPar = CobrarCPMF_MvPar
      objModVenParcelaInfo.RepassarLocador_MvPar = RepassarLocador_MvPar
      objModVenParcelaInfo.BegEndParc_MvPar = BegEndParc_MvPar
    End If
    Return objModVenParcelaInfo
  End Function
#End Region

#Region "Parameters"
  <System.Runtime.InteropServices.ComVisible(False)> _
  Partial Public Class Parameters
    ''' <summary>
    ''' Each Shared property calls CriaADODBAParameter again on every read instead of caching a
    ''' parameter, so every command built above gets its own objects.
    ''' </summary>
    Public Shared ReadOnly Property NumMven_MvPar() As UAUADODB.Parameter
      Get
        ' Integer columns are given size 0, while VarChar columns such as TipoPar_MvPar pass their
        ' length, 3.
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@NumMven_MvPar", SqlDbType.Int, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property Num_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Num_MvPar", SqlDbType.Int, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property TipoPar_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@TipoPar_MvPar", SqlDbType.VarChar, 3)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property Qtde_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Qtde_MvPar", SqlDbType.Int, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property Reajuste_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Reajuste_MvPar", SqlDbType.VarChar, 5)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property PlanoIdx_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@PlanoIdx_MvPar", SqlDbType.Int, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property Juros_MvPar() As UAUADODB.Parameter
      Get
        ' The double columns use UAUADODB.DataTypeEnum.adDouble with two trailing numbers, here 18
        ' and 15, instead of an SqlDbType and a single size.
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Juros_MvPar", UAUADODB.DataTypeEnum.adDouble, 18, 15)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property Amortizacao_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Amortizacao_MvPar", SqlDbType.SmallInt, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property PossuiCorrecao_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@PossuiCorrecao_MvPar", SqlDbType.TinyInt, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property Frequencia_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Frequencia_MvPar", SqlDbType.VarChar, 5)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property PorcParc_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@PorcParc_MvPar", UAUADODB.DataTypeEnum.adDouble, 18, 6)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property DtJurosComJuros_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@DtJurosComJuros_MvPar", SqlDbType.TinyInt, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property DataIniParc_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@DataIniParc_MvPar", SqlDbType.DateTime, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property BuscaDtContrParc_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@BuscaDtContrParc_MvPar", SqlDbType.TinyInt, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property DataIniReaj_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@DataIniReaj_MvPar", SqlDbType.DateTime, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property BuscaDtContrReaj_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@BuscaDtContrReaj_MvPar", SqlDbType.TinyInt, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property TipoValor_MvPar() As UAUADODB.Parameter
      Get
        ' Bit columns such as TipoValor_MvPar and QtdeParcelaCalculado_MvPar use size 0, like the
        ' other fixed-width types.
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@TipoValor_MvPar", SqlDbType.Bit, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property QtdeParcelaCalculado_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@QtdeParcelaCalculado_MvPar", SqlDbType.Bit, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property DataIniJuros_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@DataIniJuros_MvPar", SqlDbType.DateTime, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property BuscaDtContrJuros_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@BuscaDtContrJuros_MvPar", SqlDbType.TinyInt, 0)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property PorcSegJuros_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@PorcSegJuros_MvPar", UAUADODB.DataTypeEnum.adDouble, 18, 15)
        Return param
      End Get
    End Property
    Public Shared ReadOnly Property DataSegJuros_MvPar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@DataSegJuros_MvPar", SqlDbType.DateTime, 0)
        Return param
      End Get
    End Property
    ''' <summary>
    ''' The parameter name keeps the lower-case mvpar suffix, and because GetInsertCommand builds
    ''' column names from parameter names, the column is written with that same spelling.
    ''' </summary>
    Public Shared ReadOnly Property CarenciaAtraso_mvpar() As UAUADODB.Parameter
      Get
        Dim param As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_mvpar", SqlDbType.SmallInt, 0)
        Return param
      End Get
    End Property
  End Class
#End Region

End Class
