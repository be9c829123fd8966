' Wraps one row of the QuerySource table. Each s_ property shows a typed column as text: a NULL
' column reads as an empty string, and an empty string (or Nothing) writes NULL. Other text goes
' through the base class's typed As-String conversion helpers. The Where and Aggregate clause
' objects are created on first use and then cached for this instance. The insert, update and
' delete command builders return ADO command objects: insert and update take their column set from
' CreateParameters, while delete binds a fixed set of key parameters and uses the base class's
' primary-key WHERE text.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _Recebidas
  Inherits SqlClientEntity

#Region "ColumnProperties"
  ''' <summary>
  ''' Every s_ property in this region repeats this shape. The getter checks for NULL first and
  ''' returns an empty string; otherwise it reads the column with GetField and formats it with
  ''' GetDoubleAsString. The setter turns an empty string into NULL and returns at once, so
  ''' SetDoubleAsString only ever receives non-empty text. That converted value is stored through
  ''' the typed ValDescontoImposto_rec property.
  ''' </summary>
  Public Overridable Property s_ValDescontoImposto_rec() As string
    Get
      ' The NULL test comes before GetField, so the getter never formats a NULL value. This is
      ' also why NULL and an empty string look the same to the caller.
      If MyBase.IsColumnNull("ValDescontoImposto_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontoImposto_rec, "ValDescontoImposto_rec"))
    End Get
    Set(ByVal value As String)
      ' The VB string "=" operator treats Nothing as equal to String.Empty, so both an empty
      ' string and Nothing set the column to NULL. A string of spaces is not empty and goes on to
      ' the conversion.
      if (value = String.Empty) then
        MyBase.SetColumnNull("ValDescontoImposto_rec")
        return
      end if
      ' Only non-empty text reaches this line. Any error from parsing it comes from
      ' SetDoubleAsString, not from this setter.
      ValDescontoImposto_rec = MyBase.SetDoubleAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Round trip: setting "" stores NULL, and a later read returns "" from the NULL branch, without
  ''' calling GetDoubleAsString.
  ''' </summary>
  Public Overridable Property s_ValDescontoImpostoConf_rec() As string
    Get
      If MyBase.IsColumnNull("ValDescontoImpostoConf_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontoImpostoConf_rec, "ValDescontoImpostoConf_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("ValDescontoImpostoConf_rec")
        return
      end if
      ValDescontoImpostoConf_rec = MyBase.SetDoubleAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Same pattern as the double properties, but the value is converted by the short helpers
  ''' (GetShortAsString and SetShortAsString).
  ''' </summary>
  Public Overridable Property s_TotParcGrupo_rec() As string
    Get
      If MyBase.IsColumnNull("TotParcGrupo_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetShortAsString(MyBase.GetField(fields.TotParcGrupo_rec, "TotParcGrupo_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("TotParcGrupo_rec")
        return
      end if
      TotParcGrupo_rec = MyBase.SetShortAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' A date column: the text format read and accepted here is whatever GetDateTimeAsString and
  ''' SetDateTimeAsString use.
  ''' </summary>
  Public Overridable Property s_DataCad_Rec() As string
    Get
      If MyBase.IsColumnNull("DataCad_Rec") Then
        Return String.Empty
      End If
      Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Rec, "DataCad_Rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("DataCad_Rec")
        return
      end if
      DataCad_Rec = MyBase.SetDateTimeAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' This column is converted with the byte helpers, not the date helpers, so it accepts and
  ''' returns byte-sized text values.
  ''' </summary>
  Public Overridable Property s_DtJurosComJuros_Rec() As string
    Get
      If MyBase.IsColumnNull("DtJurosComJuros_Rec") Then
        Return String.Empty
      End If
      Return MyBase.GetByteAsString(MyBase.GetField(fields.DtJurosComJuros_Rec, "DtJurosComJuros_Rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("DtJurosComJuros_Rec")
        return
      end if
      DtJurosComJuros_Rec = MyBase.SetByteAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' For a text column the empty-string rule means "" can never be stored as a value through this
  ''' property. It always becomes NULL.
  ''' </summary>
  Public Overridable Property s_Obs_rec() As string
    Get
      If MyBase.IsColumnNull("Obs_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_rec, "Obs_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("Obs_rec")
        return
      end if
      Obs_rec = MyBase.SetStringAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Date column, handled the same way as s_DataCad_Rec.
  ''' </summary>
  Public Overridable Property s_DataIniPeriodoAluguel_rec() As string
    Get
      If MyBase.IsColumnNull("DataIniPeriodoAluguel_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataIniPeriodoAluguel_rec, "DataIniPeriodoAluguel_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("DataIniPeriodoAluguel_rec")
        return
      end if
      DataIniPeriodoAluguel_rec = MyBase.SetDateTimeAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Text column: like s_Obs_rec, setting an empty string stores NULL rather than an empty string.
  ''' </summary>
  Public Overridable Property s_CapRepasse_Rec() As string
    Get
      If MyBase.IsColumnNull("CapRepasse_Rec") Then
        Return String.Empty
      End If
      Return MyBase.GetStringAsString(MyBase.GetField(fields.CapRepasse_Rec, "CapRepasse_Rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("CapRepasse_Rec")
        return
      end if
      CapRepasse_Rec = MyBase.SetStringAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Short column, read and written through the short helpers.
  ''' </summary>
  Public Overridable Property s_NumeroBanco_rec() As string
    Get
      If MyBase.IsColumnNull("NumeroBanco_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetShortAsString(MyBase.GetField(fields.NumeroBanco_rec, "NumeroBanco_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("NumeroBanco_rec")
        return
      end if
      NumeroBanco_rec = MyBase.SetShortAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Text column, so the same empty-string-to-NULL rule applies.
  ''' </summary>
  Public Overridable Property s_ContaBanco_rec() As string
    Get
      If MyBase.IsColumnNull("ContaBanco_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaBanco_rec, "ContaBanco_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("ContaBanco_rec")
        return
      end if
      ContaBanco_rec = MyBase.SetStringAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Integer column, converted with GetIntegerAsString and SetIntegerAsString.
  ''' </summary>
  Public Overridable Property s_NumPcb_rec() As string
    Get
      If MyBase.IsColumnNull("NumPcb_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPcb_rec, "NumPcb_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("NumPcb_rec")
        return
      end if
      NumPcb_rec = MyBase.SetIntegerAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Date column, converted with the DateTime helpers.
  ''' </summary>
  Public Overridable Property s_DataSegJuros_rec() As string
    Get
      If MyBase.IsColumnNull("DataSegJuros_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataSegJuros_rec, "DataSegJuros_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("DataSegJuros_rec")
        return
      end if
      DataSegJuros_rec = MyBase.SetDateTimeAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Double column. For example, "2.5" is converted by SetDoubleAsString, and "" clears the column
  ''' to NULL.
  ''' </summary>
  Public Overridable Property s_PorcSegJuros_rec() As string
    Get
      If MyBase.IsColumnNull("PorcSegJuros_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSegJuros_rec, "PorcSegJuros_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("PorcSegJuros_rec")
        return
      end if
      PorcSegJuros_rec = MyBase.SetDoubleAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Short column, converted with the short helpers.
  ''' </summary>
  Public Overridable Property s_CarenciaAtraso_rec() As string
    Get
      If MyBase.IsColumnNull("CarenciaAtraso_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetShortAsString(MyBase.GetField(fields.CarenciaAtraso_rec, "CarenciaAtraso_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("CarenciaAtraso_rec")
        return
      end if
      CarenciaAtraso_rec = MyBase.SetShortAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Short column, following the same pattern as s_CarenciaAtraso_rec.
  ''' </summary>
  Public Overridable Property s_CarenciaAtrasoCorrecao_rec() As string
    Get
      If MyBase.IsColumnNull("CarenciaAtrasoCorrecao_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetShortAsString(MyBase.GetField(fields.CarenciaAtrasoCorrecao_rec, "CarenciaAtrasoCorrecao_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("CarenciaAtrasoCorrecao_rec")
        return
      end if
      CarenciaAtrasoCorrecao_rec = MyBase.SetShortAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Although the name reads like a flag, this column is converted with the short helpers, not the
  ''' Boolean ones.
  ''' </summary>
  Public Overridable Property s_CobrarJurosProRata_rec() As string
    Get
      If MyBase.IsColumnNull("CobrarJurosProRata_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetShortAsString(MyBase.GetField(fields.CobrarJurosProRata_rec, "CobrarJurosProRata_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("CobrarJurosProRata_rec")
        return
      end if
      CobrarJurosProRata_rec = MyBase.SetShortAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Byte column, converted with GetByteAsString and SetByteAsString.
  ''' </summary>
  Public Overridable Property s_TipoSeguro_rec() As string
    Get
      If MyBase.IsColumnNull("TipoSeguro_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoSeguro_rec, "TipoSeguro_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("TipoSeguro_rec")
        return
      end if
      TipoSeguro_rec = MyBase.SetByteAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Double column, converted with the double helpers.
  ''' </summary>
  Public Overridable Property s_ValorPrincipalPrice_rec() As string
    Get
      If MyBase.IsColumnNull("ValorPrincipalPrice_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorPrincipalPrice_rec, "ValorPrincipalPrice_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("ValorPrincipalPrice_rec")
        return
      end if
      ValorPrincipalPrice_rec = MyBase.SetDoubleAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Double column, converted the same way as s_ValorPrincipalPrice_rec.
  ''' </summary>
  Public Overridable Property s_ValorJurosPrice_rec() As string
    Get
      If MyBase.IsColumnNull("ValorJurosPrice_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorJurosPrice_rec, "ValorJurosPrice_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("ValorJurosPrice_rec")
        return
      end if
      ValorJurosPrice_rec = MyBase.SetDoubleAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Boolean column: the accepted and returned text forms come from GetBooleanAsString and
  ''' SetBooleanAsString. An empty string still means NULL, which is a third state besides true and
  ''' false.
  ''' </summary>
  Public Overridable Property s_CobrarJurosProRataPrimeiroMes_rec() As string
    Get
      If MyBase.IsColumnNull("CobrarJurosProRataPrimeiroMes_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CobrarJurosProRataPrimeiroMes_rec, "CobrarJurosProRataPrimeiroMes_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("CobrarJurosProRataPrimeiroMes_rec")
        return
      end if
      CobrarJurosProRataPrimeiroMes_rec = MyBase.SetBooleanAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Text column, with the empty-string-to-NULL rule.
  ''' </summary>
  Public Overridable Property s_CapDescontoCondicional_rec() As string
    Get
      If MyBase.IsColumnNull("CapDescontoCondicional_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetStringAsString(MyBase.GetField(fields.CapDescontoCondicional_rec, "CapDescontoCondicional_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("CapDescontoCondicional_rec")
        return
      end if
      CapDescontoCondicional_rec = MyBase.SetStringAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Double column, converted with the double helpers.
  ''' </summary>
  Public Overridable Property s_ValDescontoCondicional_rec() As string
    Get
      If MyBase.IsColumnNull("ValDescontoCondicional_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontoCondicional_rec, "ValDescontoCondicional_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("ValDescontoCondicional_rec")
        return
      end if
      ValDescontoCondicional_rec = MyBase.SetDoubleAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Double column, matching s_ValDescontoCondicional_rec.
  ''' </summary>
  Public Overridable Property s_ValDescontoCondicionalConf_rec() As string
    Get
      If MyBase.IsColumnNull("ValDescontoCondicionalConf_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontoCondicionalConf_rec, "ValDescontoCondicionalConf_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("ValDescontoCondicionalConf_rec")
        return
      end if
      ValDescontoCondicionalConf_rec = MyBase.SetDoubleAsString(value)
    End Set
  End Property

  ''' <summary>
  ''' Integer column, converted with the integer helpers.
  ''' </summary>
  Public Overridable Property s_NumMdrPreferencial_rec() As string
    Get
      If MyBase.IsColumnNull("NumMdrPreferencial_rec") Then
        Return String.Empty
      End If
      Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMdrPreferencial_rec, "NumMdrPreferencial_rec"))
    End Get
    Set(ByVal value As String)
      if (value = String.Empty) then
        MyBase.SetColumnNull("NumMdrPreferencial_rec")
        return
      end if
      NumMdrPreferencial_rec = MyBase.SetIntegerAsString(value)
    End Set
  End Property

#End Region  

#Region "Where Clause"
  ''' <summary>
  ''' The clause is built once, bound to this instance, and cached in _whereClause. Every later read
  ''' of Where returns that same object, not a fresh one.
  ''' </summary>
  Public ReadOnly Property Where As WhereClause
    Get
      If _whereClause Is Nothing Then
        _whereClause = New _Recebidas.WhereClause(Me)
      End If
      Return _whereClause
    End Get
  End Property
#End Region

#Region "Aggregate Clause"
  ''' <summary>
  ''' Lazily created and cached in _aggregateClause, the same way as Where.
  ''' </summary>
  Public ReadOnly Property Aggregate As AggregateClause
    Get
      If _aggregateClause Is Nothing Then
        _aggregateClause = New AggregateClause(Me)
      End If
      Return _aggregateClause
    End Get
  End Property
#End Region

  ''' <summary>
  ''' The INSERT text is built from the parameters that CreateParameters adds. Each parameter name,
  ''' without its "@", becomes a bracketed column name with a positional "?" placeholder. So the
  ''' parameter order in the collection decides which value goes into which column.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    Dim cmd As UAUADODB.Command = New CommandClass()
    Dim sb1 As StringBuilder= New StringBuilder
    Dim sb2 As StringBuilder = New StringBuilder
    cmd.CommandType = CommandTypeEnum.adCmdText
    ' CreateParameters must run before the loop, because the loop reads the column list from
    ' cmd.Parameters.
    CreateParameters(cmd)
    For Each myParam As UAUADODB.Parameter In cmd.Parameters 
      sb1.Append("[") 
      ' Replace removes every "@" in the name, not just a leading one.
      sb1.Append(myParam.Name.Replace("@",""))
      sb1.Append("],") 
      sb2.Append("?,")
    Next 
    ' ToString(0, Length - 1) drops the trailing comma. Example: parameters @A and @B give
    ' "[A],[B]" and "?,?", so the text is INSERT INTO [src] ([A],[B]) VALUES (?,?). If
    ' CreateParameters added no parameters, the length would be -1 and ToString would throw
    ' ArgumentOutOfRangeException.
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource,sb1.ToString(0,sb1.Length -1),sb2.ToString(0,sb2.Length -1))
    Return cmd
  End Function 

  ''' <summary>
  ''' Update uses the same parameter set as insert, but the SQL text comes from GetSQLUpdate working
  ''' on that parameter collection.
  ''' </summary>
  Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    Dim cmd As UAUADODB.Command = New CommandClass()
    cmd.CommandType = CommandTypeEnum.adCmdText
    CreateParameters(cmd)
    cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
    Return cmd
  End Function

  ''' <summary>
  ''' Delete binds only the key parameters, appended in the fixed order below. That order is the
  ''' order in which CriaDeclaracaoParametros sees them.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    Dim sb1 As StringBuilder = New StringBuilder
    Dim cmd As UAUADODB.Command = New CommandClass()
    cmd.CommandType = CommandTypeEnum.adCmdText
    cmd.Parameters.Append(_Recebidas.Parameters.Empresa_rec)
    cmd.Parameters.Append(_Recebidas.Parameters.NumVend_Rec)
    cmd.Parameters.Append(_Recebidas.Parameters.Obra_Rec)
    cmd.Parameters.Append(_Recebidas.Parameters.NumParc_Rec)
    cmd.Parameters.Append(_Recebidas.Parameters.ParcType_Rec)
    cmd.Parameters.Append(_Recebidas.Parameters.Tipo_Rec)
    cmd.Parameters.Append(_Recebidas.Parameters.NumParcGer_Rec)
    ' The generated parameter text is assigned first, and the DELETE statement is appended after
    ' it with +=. The final command text is therefore that generated text followed by the DELETE.
    cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    ' The WHERE condition comes entirely from GetWherePrimaryKey; this method adds no other
    ' filter.
    cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()      
    Return cmd
  End Function

End Class
