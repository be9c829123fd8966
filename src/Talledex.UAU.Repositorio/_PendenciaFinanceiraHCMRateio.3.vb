' Data-access entity for one table whose primary key is the identity column Num_pfhr, compiled
' only when _SqlServerVersion is 2008, 2012 or 2016. Public AddNew, Insert and Alter first run
' ValidaDados, which rejects missing required fields in one exception, and then hand off to the
' SqlClientEntity base. The protected overrides give the base its ADO commands. Insert and update
' both take their parameters from CreateParameters, so the order of that list is shared state
' between them. Delete also removes the matching row from the in-memory row set, saving and
' restoring the cursor position and filter around that step. The Where, Aggregate and Joins
' helpers are created lazily and cached per entity.
#If _SqlServerVersion = 2008 OrElse _SqlServerVersion = 2012 OrElse _SqlServerVersion = 2016 OrElse _SqlServerVersion = 2008 Then
Option Strict Off
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.NumberExtensionMethods
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _PendenciaFinanceiraHCMRateio
  Inherits SqlClientEntity

#Region "Propriedades de Acesso"

  ''' <summary>
  ''' Reading gives an empty string when the column is null. Writing an empty string stores null, so
  ''' null and empty text look the same through this property.
  ''' </summary>
  Public Overridable Property s_LogErros_pfhr() As [String]
    Get
      If Me.IsColumnNull(_PendenciaFinanceiraHCMRateio.ColumnNames.LogErros_pfhr) Then
        Return String.Empty
      Else
        Return Me.GetStringAsString(Me.fields.LogErros_pfhr)
      End If
    End Get
    Set(value As [String])
      ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing also
      ' takes this branch and nulls the column.
      If String.Empty = value Then
        Me.SetColumnNull(_PendenciaFinanceiraHCMRateio.ColumnNames.LogErros_pfhr)
      Else
        Me.LogErros_pfhr = Me.SetStringAsString(value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Get or set Anexos_pfhr as String, this column type is CLR varbinary
  ''' </summary>
  Public Overridable Property s_Anexos_pfhr() As [String]
    Get
      If Me.IsColumnNull(_PendenciaFinanceiraHCMRateio.ColumnNames.Anexos_pfhr) Then
        Return String.Empty
      Else
        ' The binary column is turned into text by GetByteAsString, so the text form depends on
        ' that helper and must match what SetByteAsString accepts on the way back.
        Return Me.GetByteAsString(Me.fields.Anexos_pfhr)
      End If
    End Get
    Set(value As [String])
      If String.Empty = value Then
        Me.SetColumnNull(_PendenciaFinanceiraHCMRateio.ColumnNames.Anexos_pfhr)
      Else
        ' A non-empty string is converted back to bytes by SetByteAsString before it is stored.
        ' Only an empty or Nothing value yields a null column.
        Me.Anexos_pfhr = Me.SetByteAsString(value)
      End If
    End Set
  End Property

#End Region

#Region "Where Clause"
  ''' <summary>
  ''' The clause is built on first access and cached in _whereClause, so every later call on this
  ''' entity returns the same instance.
  ''' </summary>
  Public ReadOnly Property Where() As [_PendenciaFinanceiraHCMRateio].WhereClause
    Get
      If _whereClause Is Nothing Then
        _whereClause = New [_PendenciaFinanceiraHCMRateio].WhereClause(Me)
      End If

      Return _whereClause
    End Get
  End Property
#End Region

#Region "Aggregate Clause"
  ''' <summary>
  ''' The aggregate clause is lazily created and cached in _aggregateClause the same way as Where,
  ''' one instance per entity.
  ''' </summary>
  Public ReadOnly Property Aggregate() As [_PendenciaFinanceiraHCMRateio].AggregateClause
    Get
      If _aggregateClause Is Nothing Then
        _aggregateClause = New [_PendenciaFinanceiraHCMRateio].AggregateClause(Me)
      End If

      Return _aggregateClause
    End Get
  End Property
#End Region

#Region "Overridables"

  ''' <summary>
  ''' Builds a positional INSERT from the shared parameter list, skipping the identity column
  ''' Num_pfhr, and reads the new key back through a trailing output placeholder.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As Command
    Dim Cmd As Command = New Command()
    Dim Columns As New Text.StringBuilder
    Dim Parameters As New Text.StringBuilder

    Cmd.CommandType = CommandTypeEnum.adCmdText

    Me.CreateParameters(Cmd)

    For Each [param] As Parameter In Cmd.Parameters
      ' Num_pfhr is left out of the column list because the database generates it. Only the
      ' remaining parameters get a column and a "?" marker.
      If [param].Name <> _PendenciaFinanceiraHCMRateio.Parameters.Num_pfhr.Name Then
        Columns.Append("[")
        ' The column name is the parameter name without "@", so each parameter name must equal its
        ' column name apart from that prefix.
        Columns.Append([param].Name.Replace("@", ""))
        Columns.Append("],")

        Parameters.Append("?,")
      End If
    Next

    Dim paramIdentity As New Parameter
    ' The identity parameter is taken from the same collection that CreateParameters filled. That
    ' list puts it last, so it lines up with the final "?" in the text built below.
    paramIdentity = Cmd.Parameters(_PendenciaFinanceiraHCMRateio.Parameters.Num_pfhr.Name)
    ' Setting output direction lets the value assigned by SELECT ? = SCOPE_IDENTITY() flow back
    ' into this parameter after execution.
    paramIdentity.Direction = ParameterDirectionEnum.adParamOutput

    ' ToString(0, Length - 1) drops the trailing comma: "[A],[B]," becomes "[A],[B]" and "?,?,"
    ' becomes "?,?". The "?" markers bind by position, 42 input values and then the output key.
    ' SCOPE_IDENTITY returns the identity generated in this scope, not one created by a trigger.
    Cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", {Me.QuerySource, Columns.ToString(0, Columns.Length - 1), Parameters.ToString(0, Parameters.Length - 1), "?"})
    Return Cmd
  End Function

  ''' <summary>
  ''' Uses the full parameter list, key included, and lets GetSQLUpdate build the statement text
  ''' from those parameters.
  ''' </summary>
  Protected Overrides Function GetUpdateCommand() As Command
    Dim Cmd As Command = New Command()
    Cmd.CommandType = CommandTypeEnum.adCmdText

    Me.CreateParameters(Cmd)
    Cmd.CommandText = Me.GetSQLUpdate(Cmd.Parameters)

    Return Cmd
  End Function

  ''' <summary>
  ''' Only the key parameter is appended. Text produced by CriaDeclaracaoParametros from that
  ''' parameter comes first, then the DELETE restricted by GetWherePrimaryKey.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As Command
    Dim whereParameters As New Text.StringBuilder
    Dim Cmd As Command = New Command()
    Cmd.CommandType = CommandTypeEnum.adCmdText
    Cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.Num_pfhr)

    Cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(Cmd)
    Cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

    Return Cmd
  End Function

  ''' <summary>
  ''' The order here is the order of the insert's "?" markers, so Num_pfhr must stay last. Moving it
  ''' would shift the output binding onto a data column.
  ''' </summary>
  Private Sub CreateParameters(cmd As Command)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.NumPfh_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.DhiPen_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.TipTit_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodFor_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodRat_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodCcu_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodPrj_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodFas_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodRed_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CtaFin_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.TipTis_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodCif_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodTrs_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.SerNfi_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.VncTit_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.TipCol_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.NumCad_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodCal_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.IniPer_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.IniFer_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.DatDem_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodDep_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodSin_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.RatGps_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.StsOpr_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.TipAgr_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodNtg_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.ValRat_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.NumTit_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.OriGps_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodOem_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.DatEnt_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.DatEmi_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.ModPag_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.FilSap_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.TipCif_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.CodUsu_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.UsrCad_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.DtCad_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.Status_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.LogErros_pfhr)
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.Anexos_pfhr)
    ' Appended last so that it matches the SCOPE_IDENTITY placeholder that closes the insert text.
    cmd.Parameters.Append(_PendenciaFinanceiraHCMRateio.Parameters.Num_pfhr)
  End Sub

  ''' <summary>
  ''' The key has a single column, and it is the same column GetIdentityField returns, so the key is
  ''' assigned by the database on insert.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
    Return New String() {_PendenciaFinanceiraHCMRateio.ColumnNames.Num_pfhr}
  End Function

  Protected Overrides Function GetIdentityField() As String
    Return _PendenciaFinanceiraHCMRateio.ColumnNames.Num_pfhr
  End Function

  ''' <summary>
  ''' This positions the cursor by rewinding and stepping forward Index times, so the cost grows
  ''' with Index. An Index of zero or below lands on the first row. An Index at or above RowCount
  ''' steps RowCount - 1 times, which leaves the cursor on the last row. For example, with
  ''' RowCount 3 and Index 5 it makes 2 moves.
  ''' </summary>
  Public Sub Item(Index As Int32)
    Dim i As Int32
    ' With RowCount 0, any Index of zero or more takes this branch. Rewind runs, and the loop from
    ' 0 to -2 does not execute, so no MoveNext happens.
    If Index >= Me.RowCount Then
      Me.Rewind()
      For i = 0 To (Me.RowCount - 2)
        Me.MoveNext()
      Next
    Else
      If Index <= 0 Then
        Me.Rewind()
      Else
        Me.Rewind()
        For i = 0 To (Index - 1)
          Me.MoveNext()
        Next
      End If
    End If
  End Sub
#End Region

#Region "JoinsProxy"
  ''' <summary>
  ''' The proxy is created once and registered with Query through SetJoins only on that first
  ''' access. Later calls return the cached object without registering it again.
  ''' </summary>
  Public ReadOnly Property Joins() As [_PendenciaFinanceiraHCMRateio].JoinsProxy
    Get
      If (_joins Is Nothing) Then
        _joins = New [_PendenciaFinanceiraHCMRateio].JoinsProxy()
        Query.SetJoins(_joins)
      End If
      Return _joins
    End Get
  End Property

#End Region

#Region "Métodos públicos"

  ''' <summary>
  ''' Runs only the required-field check. The bare Throw rethrows without resetting the stack trace.
  ''' </summary>
  Private Sub ValidaDados(objPendenciaFinanceiraHCMRateioInfo As PendenciaFinanceiraHCMRateioInfo)
    Try
      ValidaDadosNotNull(objPendenciaFinanceiraHCMRateioInfo)

    Catch ex As Exception
      Throw
    End Try
  End Sub

  Private Sub ValidaDELETE(Num_pfhr As Integer)
  End Sub

  ''' <summary>
  ''' Collects the name of every missing required field before throwing, so one exception reports
  ''' them all. For example, a null TipTit_pfhr and UsrCad_pfhr give the list
  ''' "TipTit_pfhr,UsrCad_pfhr,".
  ''' </summary>
  Private Sub ValidaDadosNotNull(objPendenciaFinanceiraHCMRateioInfo As PendenciaFinanceiraHCMRateioInfo)
    Dim lista As String = ""
    Try
      If objPendenciaFinanceiraHCMRateioInfo.TipTit_pfhr Is Nothing Then lista += "TipTit_pfhr,"
      If objPendenciaFinanceiraHCMRateioInfo.CodCcu_pfhr Is Nothing Then lista += "CodCcu_pfhr,"
      If objPendenciaFinanceiraHCMRateioInfo.UsrCad_pfhr Is Nothing Then lista += "UsrCad_pfhr,"
      If objPendenciaFinanceiraHCMRateioInfo.DtCad_pfhr = "#12:00:00 AM#" Then lista += "DtCad_pfhr,"
      ' The list keeps its trailing comma and is passed as the second argument of
      ' ExceptionValoresInvalidos. An empty list means every checked field was present.
      If lista <> "" Then
        Throw New ExceptionValoresInvalidos("", lista)
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub


  ''' <summary>
  ''' Fills the current row from the info object. When rows are loaded and one already has the
  ''' info's key, that row is overwritten. Otherwise a new row is added. Num_pfhr is not copied,
  ''' since it is the identity column.
  ''' </summary>
  Public Sub AddNew(objPendenciaFinanceiraHCMRateioInfo As PendenciaFinanceiraHCMRateioInfo)
    Try

      ValidaDados(objPendenciaFinanceiraHCMRateioInfo)
      ' With no rows loaded, FindByPrimaryKey is skipped and a new row is always added. With rows
      ' loaded, EOF after the lookup means the key was not found.
      If Me.RowCount <> 0 Then
        Me.FindByPrimaryKey(objPendenciaFinanceiraHCMRateioInfo)
        If Me.DefaultView.EOF Then
          MyBase.AddNew()
        End If
      Else
        MyBase.AddNew()
      End If

      ' These first fields are copied directly, without a null check. Later fields pass null
      ' through explicitly.
      Me.NumPfh_pfhr = objPendenciaFinanceiraHCMRateioInfo.NumPfh_pfhr
      Me.DhiPen_pfhr = objPendenciaFinanceiraHCMRateioInfo.DhiPen_pfhr
      Me.TipTit_pfhr = objPendenciaFinanceiraHCMRateioInfo.TipTit_pfhr
      Me.CodFor_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodFor_pfhr
      Me.CodRat_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodRat_pfhr
      Me.CodCcu_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodCcu_pfhr
      Me.CodPrj_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodPrj_pfhr
      Me.CodFas_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodFas_pfhr
      Me.CodRed_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodRed_pfhr
      Me.CtaFin_pfhr = objPendenciaFinanceiraHCMRateioInfo.CtaFin_pfhr

      ' A null in the source becomes an explicit null here instead of being read through the typed
      ' property. That keeps the source's null state on the target row.
      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.TipTis_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.TipTis_pfhr)
      Else
        Me.TipTis_pfhr = objPendenciaFinanceiraHCMRateioInfo.TipTis_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodCif_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodCif_pfhr)
      Else
        Me.CodCif_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodCif_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodTrs_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodTrs_pfhr)
      Else
        Me.CodTrs_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodTrs_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.SerNfi_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.SerNfi_pfhr)
      Else
        Me.SerNfi_pfhr = objPendenciaFinanceiraHCMRateioInfo.SerNfi_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.VncTit_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.VncTit_pfhr)
      Else
        Me.VncTit_pfhr = objPendenciaFinanceiraHCMRateioInfo.VncTit_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.TipCol_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.TipCol_pfhr)
      Else
        Me.TipCol_pfhr = objPendenciaFinanceiraHCMRateioInfo.TipCol_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.NumCad_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.NumCad_pfhr)
      Else
        Me.NumCad_pfhr = objPendenciaFinanceiraHCMRateioInfo.NumCad_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodCal_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodCal_pfhr)
      Else
        Me.CodCal_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodCal_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.IniPer_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.IniPer_pfhr)
      Else
        Me.IniPer_pfhr = objPendenciaFinanceiraHCMRateioInfo.IniPer_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.IniFer_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.IniFer_pfhr)
      Else
        Me.IniFer_pfhr = objPendenciaFinanceiraHCMRateioInfo.IniFer_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.DatDem_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.DatDem_pfhr)
      Else
        Me.DatDem_pfhr = objPendenciaFinanceiraHCMRateioInfo.DatDem_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodDep_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodDep_pfhr)
      Else
        Me.CodDep_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodDep_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodSin_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodSin_pfhr)
      Else
        Me.CodSin_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodSin_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.RatGps_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.RatGps_pfhr)
      Else
        Me.RatGps_pfhr = objPendenciaFinanceiraHCMRateioInfo.RatGps_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.StsOpr_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.StsOpr_pfhr)
      Else
        Me.StsOpr_pfhr = objPendenciaFinanceiraHCMRateioInfo.StsOpr_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.TipAgr_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.TipAgr_pfhr)
      Else
        Me.TipAgr_pfhr = objPendenciaFinanceiraHCMRateioInfo.TipAgr_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodNtg_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodNtg_pfhr)
      Else
        Me.CodNtg_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodNtg_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.ValRat_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.ValRat_pfhr)
      Else
        Me.ValRat_pfhr = objPendenciaFinanceiraHCMRateioInfo.ValRat_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.NumTit_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.NumTit_pfhr)
      Else
        Me.NumTit_pfhr = objPendenciaFinanceiraHCMRateioInfo.NumTit_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.OriGps_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.OriGps_pfhr)
      Else
        Me.OriGps_pfhr = objPendenciaFinanceiraHCMRateioInfo.OriGps_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodOem_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodOem_pfhr)
      Else
        Me.CodOem_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodOem_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.DatEnt_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.DatEnt_pfhr)
      Else
        Me.DatEnt_pfhr = objPendenciaFinanceiraHCMRateioInfo.DatEnt_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.DatEmi_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.DatEmi_pfhr)
      Else
        Me.DatEmi_pfhr = objPendenciaFinanceiraHCMRateioInfo.DatEmi_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.ModPag_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.ModPag_pfhr)
      Else
        Me.ModPag_pfhr = objPendenciaFinanceiraHCMRateioInfo.ModPag_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.FilSap_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.FilSap_pfhr)
      Else
        Me.FilSap_pfhr = objPendenciaFinanceiraHCMRateioInfo.FilSap_pfhr
      End If

      ' TipCif_pfhr is copied directly, unlike its neighbours, so a null in the source is not
      ' carried over as a column null by this step.
      Me.TipCif_pfhr = objPendenciaFinanceiraHCMRateioInfo.TipCif_pfhr

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodUsu_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.CodUsu_pfhr)
      Else
        Me.CodUsu_pfhr = objPendenciaFinanceiraHCMRateioInfo.CodUsu_pfhr
      End If

      ' UsrCad_pfhr and DtCad_pfhr are checked by ValidaDadosNotNull before this point.
      ' Status_pfhr is copied without a check.
      Me.UsrCad_pfhr = objPendenciaFinanceiraHCMRateioInfo.UsrCad_pfhr
      Me.DtCad_pfhr = objPendenciaFinanceiraHCMRateioInfo.DtCad_pfhr
      Me.Status_pfhr = objPendenciaFinanceiraHCMRateioInfo.Status_pfhr

      ' LogErros_pfhr and Anexos_pfhr keep the source's null state. This matters because the s_
      ' accessors above read a null as an empty string.
      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.LogErros_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.LogErros_pfhr)
      Else
        Me.LogErros_pfhr = objPendenciaFinanceiraHCMRateioInfo.LogErros_pfhr
      End If

      If objPendenciaFinanceiraHCMRateioInfo.IsColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.Anexos_pfhr) Then
        Me.SetColumnNull(objPendenciaFinanceiraHCMRateioInfo.ColumnNames.Anexos_pfhr)
      Else
        Me.Anexos_pfhr = objPendenciaFinanceiraHCMRateioInfo.Anexos_pfhr
      End If


    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Validates, then inserts through the base. The return value is the info's Num_pfhr as read
  ''' after MyBase.Insert, so any key the base writes back into the object reaches the caller.
  ''' </summary>
  Public Function Insert(objPendenciaFinanceiraHCMRateioInfo As PendenciaFinanceiraHCMRateioInfo) As Integer
    Try

      ValidaDados(objPendenciaFinanceiraHCMRateioInfo)
      MyBase.Insert(objPendenciaFinanceiraHCMRateioInfo)
      Return objPendenciaFinanceiraHCMRateioInfo.Num_pfhr

    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Applies the same required-field rules as Insert before delegating the update to the base.
  ''' </summary>
  Public Sub Alter(objPendenciaFinanceiraHCMRateioInfo As PendenciaFinanceiraHCMRateioInfo)
    Try
      ValidaDados(objPendenciaFinanceiraHCMRateioInfo)
      MyBase.Alter(objPendenciaFinanceiraHCMRateioInfo)

    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Wraps the key in an otherwise empty info object and uses the object overload. ValidaDados is
  ''' not run, because only the key is needed for a delete.
  ''' </summary>
  Public Sub Delete(Num_pfhr As Integer)
    Try
      ValidaDELETE(Num_pfhr)
      Dim obj As New PendenciaFinanceiraHCMRateioInfo
      obj.Num_pfhr = Num_pfhr
      Me.Delete(obj)

    Catch ex As Exception
      Throw
    End Try
  End Sub


  ''' <summary>
  ''' Deletes through the base, then removes the same key from the loaded rows so the in-memory set
  ''' matches the table. Rows are only touched when some are loaded.
  ''' </summary>
  Public Sub Delete(objPendenciaFinanceiraHCMRateioInfo As PendenciaFinanceiraHCMRateioInfo)
    Dim filtro As New PendenciaFinanceiraHCMRateio
    Try
      ValidaDELETE(objPendenciaFinanceiraHCMRateioInfo.Num_pfhr)
      MyBase.Delete(objPendenciaFinanceiraHCMRateioInfo)
      If Me.RowCount() <> 0 Then
        ' FindByPrimaryKey moves the view, so the caller's position and filter are saved first and
        ' restored at the end, whether or not a row was found.
        Me.ArmazenarPosicaoEFiltro()
        Dim obj As New PendenciaFinanceiraHCMRateioInfo
        obj.Num_pfhr = objPendenciaFinanceiraHCMRateioInfo.Num_pfhr
        Me.FindByPrimaryKey(obj)
        ' EOF means the key is not among the loaded rows, and nothing in memory changes. The
        ' delete through the base has already run either way.
        If Not Me.DefaultView.EOF Then
          Me.DefaultView.Delete()
          ' Accepting the change for the current row only settles this local removal and leaves
          ' other pending row changes as they are.
          Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
        End If
        Me.RestaurarPosicaoFiltro()
      End If

    Catch ex As Exception
      Throw
    End Try
  End Sub


#End Region

End Class

#End If
