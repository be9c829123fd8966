' Exposes one table row as an entity derived from SqlClientEntity and builds the UAUADODB Command
' objects used to insert, update and delete that row. Where and Aggregate each hand out one clause
' object per instance, created on first use. Insert and update both start from the parameter set
' that CreateParameters puts on the command, and their SQL text is derived from it afterwards.
' Delete uses only the two key parameters. The s_ properties give every nullable column a String
' view, mapping an empty string to a database null in both directions.
Imports System
Imports System.Data
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalTotalServico
  Inherits SqlClientEntity

#Region "Where Clause"
  ''' <summary>
  ''' The clause is created on first read and cached in _whereClause, so every later call returns
  ''' the same WhereClause bound to this entity, and conditions added through it are kept across
  ''' reads.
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

#Region "Aggregate Clause"
  ''' <summary>
  ''' This follows the same lazy pattern as Where: there is one AggregateClause per entity instance,
  ''' held in _aggregateClause after the first access.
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

#Region "Insert Command"
  ''' <summary>
  ''' Builds a positional INSERT whose column list is taken from the parameter names that
  ''' CreateParameters put on the command. Columns and "?" placeholders therefore line up one to one
  ''' with the parameters, in collection order.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As Command
    Dim cmd As Command = New CommandClass
    Dim columns As New StringBuilder
    Dim values As New StringBuilder
    cmd.CommandType = CommandTypeEnum.adCmdText
    ' Parameters must exist before the loop because the loop reads the column names from them. If
    ' none are created, both builders stay empty, Length - 1 below becomes -1, and ToString throws
    ' ArgumentOutOfRangeException.
    CreateParameters(cmd)
    Dim p As Parameter
    For Each p In cmd.Parameters
      columns.Append("[")
      ' Every "@" is removed from the parameter name to get the column name, so a parameter named
      ' "@Empresa_nfts" becomes the column "[Empresa_nfts]".
      columns.Append(p.Name.Replace("@", ""))
      columns.Append("],")
      ' The placeholders are positional, so values bind by their place in cmd.Parameters, not by
      ' name, and the parameter order decides which value lands in which column.
      values.Append("?,")
    Next
    ' Each loop pass leaves a trailing comma, and ToString(0, Length - 1) drops the last one. For
    ' example, with @Empresa_nfts and @NumNf_nfts, "[Empresa_nfts],[NumNf_nfts]," becomes
    ' "[Empresa_nfts],[NumNf_nfts]" and "?,?," becomes "?,?", giving INSERT INTO [QuerySource]
    ' (...) VALUES (?,?).
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
    Return cmd
  End Function
#End Region

#Region "Update Command"
  ''' <summary>
  ''' Uses the same CreateParameters set as the insert, then lets GetSQLUpdate derive the statement
  ''' text from that filled collection. The parameters must therefore be in place before the text is
  ''' requested.
  ''' </summary>
  Protected Overrides Function GetUpdateCommand() As Command
    Dim cmd As Command = New CommandClass
    cmd.CommandType = CommandTypeEnum.adCmdText
    CreateParameters(cmd)
    cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
    Return cmd
  End Function
#End Region

#Region "Delete Command"
  ''' <summary>
  ''' Unlike insert and update, this command carries only the Empresa_nfts and NumNf_nfts
  ''' parameters. Its text is whatever UAUADODBUtil.CriaDeclaracaoParametros returns for the
  ''' command, followed by the DELETE statement.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As Command
    Dim sql As New StringBuilder
    Dim cmd As Command = New CommandClass
    cmd.CommandType = CommandTypeEnum.adCmdText

    ' Both parameters are appended before CriaDeclaracaoParametros receives cmd, so the collection
    ' it gets already holds them.
    cmd.Parameters.Append(Parameters.Empresa_nfts)
    cmd.Parameters.Append(Parameters.NumNf_nfts)

    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    ' The &= appends to the text returned by CriaDeclaracaoParametros instead of replacing it. The
    ' row filter comes entirely from GetWherePrimaryKey.
    cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
    Return cmd
  End Function
#End Region

#Region "Properties"

  ''' <summary>
  ''' Every s_ property in this region follows one pattern. It reads a null column as String.Empty
  ''' and writes String.Empty back as a column null, so "" and null round-trip to each other. Any
  ''' other text is converted and stored through the typed property of the same name.
  ''' </summary>
  Public Overridable Property s_CodImpostoCSSL_nfts() As Global.System.String
    Get
      ' The null check runs first, so GetField and the conversion helper are only reached for
      ' columns that hold a value.
      If IsColumnNull("CodImpostoCSSL_nfts") Then
        Return String.Empty
      Else
        ' The column name appears three times in each property: in IsColumnNull, in GetField and
        ' in SetColumnNull. Renaming a column means changing all three along with the fields
        ' entry.
        Return Me.GetStringAsString(Me.GetField(fields.CodImpostoCSSL_nfts, "CodImpostoCSSL_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      ' In VB, the string "=" operator treats Nothing as equal to String.Empty, so assigning
      ' Nothing here also sets the column to null.
      If String.Empty = value Then
        Me.SetColumnNull("CodImpostoCSSL_nfts")
      Else
        ' Non-empty text is converted by SetStringAsString and assigned to the typed
        ' CodImpostoCSSL_nfts property rather than written to the field directly.
        CodImpostoCSSL_nfts = Me.SetStringAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_CodImpostoINSS_nfts() As Global.System.String
    Get
      ' Same string-column pattern as above, applied to CodImpostoINSS_nfts.
      If IsColumnNull("CodImpostoINSS_nfts") Then
        Return String.Empty
      Else
        Return Me.GetStringAsString(Me.GetField(fields.CodImpostoINSS_nfts, "CodImpostoINSS_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("CodImpostoINSS_nfts")
      Else
        CodImpostoINSS_nfts = Me.SetStringAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_CodImpostoISS_nfts() As Global.System.String
    Get
      If IsColumnNull("CodImpostoISS_nfts") Then
        Return String.Empty
      Else
        ' CodImpostoISS_nfts is the last of the string-typed columns here. The properties that
        ' follow route through the Double or Integer helpers instead.
        Return Me.GetStringAsString(Me.GetField(fields.CodImpostoISS_nfts, "CodImpostoISS_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("CodImpostoISS_nfts")
      Else
        CodImpostoISS_nfts = Me.SetStringAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' From here the Double-backed columns read through GetDoubleAsString and write through
  ''' SetDoubleAsString. The text format and parsing rules belong to those helpers, not to this
  ''' property.
  ''' </summary>
  Public Overridable Property s_ValParcDeduzirIRRF_nfts() As Global.System.String
    Get
      If IsColumnNull("ValParcDeduzirIRRF_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.ValParcDeduzirIRRF_nfts, "ValParcDeduzirIRRF_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("ValParcDeduzirIRRF_nfts")
      Else
        ' Only exactly String.Empty clears the column. Text such as "0" or " " is not empty, so it
        ' goes to SetDoubleAsString and then to ValParcDeduzirIRRF_nfts.
        ValParcDeduzirIRRF_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_ValBasePisDebito_nfts() As Global.System.String
    Get
      If IsColumnNull("ValBasePisDebito_nfts") Then
        Return String.Empty
      Else
        ' A null ValBasePisDebito_nfts is reported as "", never as a formatted zero, so callers
        ' can tell a missing value from 0.
        Return Me.GetDoubleAsString(Me.GetField(fields.ValBasePisDebito_nfts, "ValBasePisDebito_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("ValBasePisDebito_nfts")
      Else
        ValBasePisDebito_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_ValPisDebito_nfts() As Global.System.String
    Get
      If IsColumnNull("ValPisDebito_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.ValPisDebito_nfts, "ValPisDebito_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("ValPisDebito_nfts")
      Else
        ' The setter writes through the typed ValPisDebito_nfts property, so whatever that
        ' property does on assignment also runs here.
        ValPisDebito_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_ValBaseCofinsDebito_nfts() As Global.System.String
    Get
      If IsColumnNull("ValBaseCofinsDebito_nfts") Then
        Return String.Empty
      Else
        ' The same Double pattern applies to ValBaseCofinsDebito_nfts. The read order is always
        ' the null check first, then GetField with both the fields entry and the column name.
        Return Me.GetDoubleAsString(Me.GetField(fields.ValBaseCofinsDebito_nfts, "ValBaseCofinsDebito_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("ValBaseCofinsDebito_nfts")
      Else
        ValBaseCofinsDebito_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_ValCofinsDebito_nfts() As Global.System.String
    Get
      If IsColumnNull("ValCofinsDebito_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.ValCofinsDebito_nfts, "ValCofinsDebito_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("ValCofinsDebito_nfts")
      Else
        ' An empty string clears ValCofinsDebito_nfts instead of storing zero.
        ValCofinsDebito_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_PorcISSRetido_nfts() As Global.System.String
    Get
      If IsColumnNull("PorcISSRetido_nfts") Then
        Return String.Empty
      Else
        ' PorcISSRetido_nfts is a Double column like the value columns, so it uses the same Double
        ' helpers; nothing here limits its range.
        Return Me.GetDoubleAsString(Me.GetField(fields.PorcISSRetido_nfts, "PorcISSRetido_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("PorcISSRetido_nfts")
      Else
        PorcISSRetido_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_ValISSRetido_nfts() As Global.System.String
    Get
      If IsColumnNull("ValISSRetido_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.ValISSRetido_nfts, "ValISSRetido_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("ValISSRetido_nfts")
      Else
        ' ValISSRetido_nfts is stored independently of PorcISSRetido_nfts. Neither setter
        ' recalculates the other.
        ValISSRetido_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The NumCimp columns use GetIntegerAsString and SetIntegerAsString, so conversion of their text
  ''' follows the Integer helpers rather than the Double ones.
  ''' </summary>
  Public Overridable Property s_NumCimpISS_nfts() As Global.System.String
    Get
      If IsColumnNull("NumCimpISS_nfts") Then
        Return String.Empty
      Else
        Return Me.GetIntegerAsString(Me.GetField(fields.NumCimpISS_nfts, "NumCimpISS_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("NumCimpISS_nfts")
      Else
        ' An empty string sets NumCimpISS_nfts to null. A string of spaces is not String.Empty, so
        ' it is handed to SetIntegerAsString instead.
        NumCimpISS_nfts = Me.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_NumCimpIRRF_nfts() As Global.System.String
    Get
      If IsColumnNull("NumCimpIRRF_nfts") Then
        Return String.Empty
      Else
        Return Me.GetIntegerAsString(Me.GetField(fields.NumCimpIRRF_nfts, "NumCimpIRRF_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("NumCimpIRRF_nfts")
      Else
        ' The same Integer pattern applies to NumCimpIRRF_nfts.
        NumCimpIRRF_nfts = Me.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_NumCimpPIS_nfts() As Global.System.String
    Get
      If IsColumnNull("NumCimpPIS_nfts") Then
        Return String.Empty
      Else
        Return Me.GetIntegerAsString(Me.GetField(fields.NumCimpPIS_nfts, "NumCimpPIS_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("NumCimpPIS_nfts")
      Else
        ' Each NumCimp setter touches only its own column, so setting the PIS number leaves the
        ' other NumCimp columns unchanged.
        NumCimpPIS_nfts = Me.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_NumCimpCOFINS_nfts() As Global.System.String
    Get
      If IsColumnNull("NumCimpCOFINS_nfts") Then
        Return String.Empty
      Else
        Return Me.GetIntegerAsString(Me.GetField(fields.NumCimpCOFINS_nfts, "NumCimpCOFINS_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("NumCimpCOFINS_nfts")
      Else
        NumCimpCOFINS_nfts = Me.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_NumCimpCSLL_nfts() As Global.System.String
    Get
      If IsColumnNull("NumCimpCSLL_nfts") Then
        Return String.Empty
      Else
        ' The same null-to-empty read applies to NumCimpCSLL_nfts.
        Return Me.GetIntegerAsString(Me.GetField(fields.NumCimpCSLL_nfts, "NumCimpCSLL_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("NumCimpCSLL_nfts")
      Else
        NumCimpCSLL_nfts = Me.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_NumCimpINSS_nfts() As Global.System.String
    Get
      If IsColumnNull("NumCimpINSS_nfts") Then
        Return String.Empty
      Else
        Return Me.GetIntegerAsString(Me.GetField(fields.NumCimpINSS_nfts, "NumCimpINSS_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("NumCimpINSS_nfts")
      Else
        ' NumCimpINSS_nfts is the last Integer-backed column. The rest of the region returns to
        ' the Double helpers.
        NumCimpINSS_nfts = Me.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The CBS and IBS block that starts here is Double-backed throughout and follows the same
  ''' empty-equals-null rule.
  ''' </summary>
  Public Overridable Property s_PorcCBS_nfts() As Global.System.String
    Get
      If IsColumnNull("PorcCBS_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.PorcCBS_nfts, "PorcCBS_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("PorcCBS_nfts")
      Else
        PorcCBS_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_PorcCBSEfetiva_nfts() As Global.System.String
    Get
      If IsColumnNull("PorcCBSEfetiva_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.PorcCBSEfetiva_nfts, "PorcCBSEfetiva_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("PorcCBSEfetiva_nfts")
      Else
        ' PorcCBSEfetiva_nfts is stored separately from PorcCBS_nfts. No code in this class
        ' derives one from the other.
        PorcCBSEfetiva_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_PorcIBSUF_nfts() As Global.System.String
    Get
      If IsColumnNull("PorcIBSUF_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.PorcIBSUF_nfts, "PorcIBSUF_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("PorcIBSUF_nfts")
      Else
        ' The same Double pattern applies to PorcIBSUF_nfts.
        PorcIBSUF_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_PorcIBSUFEfetiva_nfts() As Global.System.String
    Get
      If IsColumnNull("PorcIBSUFEfetiva_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.PorcIBSUFEfetiva_nfts, "PorcIBSUFEfetiva_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("PorcIBSUFEfetiva_nfts")
      Else
        ' PorcIBSUFEfetiva_nfts is written only through its own typed property.
        PorcIBSUFEfetiva_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_PorcIBSMunicipio_nfts() As Global.System.String
    Get
      If IsColumnNull("PorcIBSMunicipio_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.PorcIBSMunicipio_nfts, "PorcIBSMunicipio_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("PorcIBSMunicipio_nfts")
      Else
        ' The same Double pattern applies to PorcIBSMunicipio_nfts; an empty string clears the
        ' column.
        PorcIBSMunicipio_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_PorcIBSMunicipioEfetiva_nfts() As Global.System.String
    Get
      If IsColumnNull("PorcIBSMunicipioEfetiva_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.PorcIBSMunicipioEfetiva_nfts, "PorcIBSMunicipioEfetiva_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("PorcIBSMunicipioEfetiva_nfts")
      Else
        ' PorcIBSMunicipioEfetiva_nfts is independent of PorcIBSMunicipio_nfts in this class.
        PorcIBSMunicipioEfetiva_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_ValBaseCBSIBS_nfts() As Global.System.String
    Get
      If IsColumnNull("ValBaseCBSIBS_nfts") Then
        Return String.Empty
      Else
        ' ValBaseCBSIBS_nfts is a single column shared by the CBS and IBS values, read as "" when
        ' null.
        Return Me.GetDoubleAsString(Me.GetField(fields.ValBaseCBSIBS_nfts, "ValBaseCBSIBS_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("ValBaseCBSIBS_nfts")
      Else
        ValBaseCBSIBS_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_ValCBS_nfts() As Global.System.String
    Get
      If IsColumnNull("ValCBS_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.ValCBS_nfts, "ValCBS_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("ValCBS_nfts")
      Else
        ' ValCBS_nfts is stored as given; it is not computed from the base and rate properties
        ' above.
        ValCBS_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_ValIBSUF_nfts() As Global.System.String
    Get
      If IsColumnNull("ValIBSUF_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.ValIBSUF_nfts, "ValIBSUF_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("ValIBSUF_nfts")
      Else
        ' The same Double pattern applies to ValIBSUF_nfts.
        ValIBSUF_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_ValIBSMunicipio_nfts() As Global.System.String
    Get
      If IsColumnNull("ValIBSMunicipio_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.ValIBSMunicipio_nfts, "ValIBSMunicipio_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("ValIBSMunicipio_nfts")
      Else
        ' The same Double pattern applies to ValIBSMunicipio_nfts.
        ValIBSMunicipio_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_PorcentReducaoCBS_nfts() As Global.System.String
    Get
      If IsColumnNull("PorcentReducaoCBS_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.PorcentReducaoCBS_nfts, "PorcentReducaoCBS_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("PorcentReducaoCBS_nfts")
      Else
        ' The same Double pattern applies to PorcentReducaoCBS_nfts; an empty string clears the
        ' column.
        PorcentReducaoCBS_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_PorcentReducaoIBS_nfts() As Global.System.String
    Get
      If IsColumnNull("PorcentReducaoIBS_nfts") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(fields.PorcentReducaoIBS_nfts, "PorcentReducaoIBS_nfts"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
        Me.SetColumnNull("PorcentReducaoIBS_nfts")
      Else
        ' PorcentReducaoIBS_nfts, the last column wrapper, stores through its typed property like
        ' all the others.
        PorcentReducaoIBS_nfts = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

#End Region

End Class
