' A data-access entity for one table that exposes its columns as text, builds its ADO insert,
' update and delete commands, and copies a RecebePgtoDivInfo into the current row. AddNew, Insert
' and Alter all run ValidaDados first, which throws one ExceptionValoresInvalidos naming every
' required field that is Nothing. AddNew then either reuses the row found by primary key or
' appends a new one, and copies every column into it. Insert and Alter hand the Info to the
' base-class overloads, and Delete builds an Info holding only the ten key values.
' CreateParameters fixes the parameter order that both the INSERT column list and its placeholders
' follow.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _RecebePgtoDiv
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region "String Properties"
        ''' <summary>
        ''' Text view of a floating-point column, where an empty string stands for NULL in both
        ''' directions. The getter returns String.Empty for a NULL column and otherwise formats the
        ''' value with GetDoubleAsString. The setter stores NULL for an empty string, and because VB
        ''' string equality treats Nothing as "", assigning Nothing also stores NULL. Any other text
        ''' goes through SetDoubleAsString, so how bad text is handled depends on that method.
        ''' </summary>
        Public Overridable Property s_PercentDescontoImposto_Rpd() As String
            Get
                If Me.IsColumnNull("PercentDescontoImposto_Rpd") Then
                    Return String.Empty
                End If
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PercentDescontoImposto_Rpd, "PercentDescontoImposto_Rpd"))
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull("PercentDescontoImposto_Rpd")
                Else
                    Me.PercentDescontoImposto_Rpd = Me.SetDoubleAsString(Value)
                End If
            End Set
        End Property


        ''' <summary>
        ''' Text column with the same empty-to-NULL rule, so assigning "" stores NULL rather than an
        ''' empty string.
        ''' </summary>
        Public Overridable Property s_HistLancRec_Rpd() As String
            Get
                If Me.IsColumnNull("HistLancRec_Rpd") Then
                    Return String.Empty
                End If
                Return Me.GetStringAsString(Me.GetField(Me.fields.HistLancRec_Rpd, "HistLancRec_Rpd"))
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull("HistLancRec_Rpd")
                Else
                    Me.HistLancRec_Rpd = Me.SetStringAsString(Value)
                End If
            End Set
        End Property


        ''' <summary>
        ''' Text column with the same empty-to-NULL rule. Writing "" clears the column to NULL
        ''' rather than storing an empty value.
        ''' </summary>
        Public Overridable Property s_CapRepasse_Rpd() As String
            Get
                If Me.IsColumnNull("CapRepasse_Rpd") Then
                    Return String.Empty
                End If
                Return Me.GetStringAsString(Me.GetField(Me.fields.CapRepasse_Rpd, "CapRepasse_Rpd"))
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull("CapRepasse_Rpd")
                Else
                    Me.CapRepasse_Rpd = Me.SetStringAsString(Value)
                End If
            End Set
        End Property


        ''' <summary>
        ''' Date column exposed as text. Both the format the getter produces and the text the setter
        ''' accepts come from GetDateTimeAsString and SetDateTimeAsString. An empty string maps to
        ''' NULL.
        ''' </summary>
        Public Overridable Property s_DataContabil_Rpd() As String
            Get
                If Me.IsColumnNull("DataContabil_Rpd") Then
                    Return String.Empty
                End If
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataContabil_Rpd, "DataContabil_Rpd"))
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull("DataContabil_Rpd")
                Else
                    Me.DataContabil_Rpd = Me.SetDateTimeAsString(Value)
                End If
            End Set
        End Property


        ''' <summary>
        ''' Floating-point column with the empty-to-NULL rule. Non-empty text is converted by
        ''' SetDoubleAsString before it is assigned to the typed property.
        ''' </summary>
        Public Overridable Property s_ValorPrincipalPrice_rpd() As String
            Get
                If Me.IsColumnNull("ValorPrincipalPrice_rpd") Then
                    Return String.Empty
                End If
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorPrincipalPrice_rpd, "ValorPrincipalPrice_rpd"))
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull("ValorPrincipalPrice_rpd")
                Else
                    Me.ValorPrincipalPrice_rpd = Me.SetDoubleAsString(Value)
                End If
            End Set
        End Property


        ''' <summary>
        ''' Same pattern as ValorPrincipalPrice_rpd: NULL reads as "", and "" writes NULL.
        ''' </summary>
        Public Overridable Property s_ValorJurosPrice_rpd() As String
            Get
                If Me.IsColumnNull("ValorJurosPrice_rpd") Then
                    Return String.Empty
                End If
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorJurosPrice_rpd, "ValorJurosPrice_rpd"))
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull("ValorJurosPrice_rpd")
                Else
                    Me.ValorJurosPrice_rpd = Me.SetDoubleAsString(Value)
                End If
            End Set
        End Property


        ''' <summary>
        ''' Text column with the empty-to-NULL rule.
        ''' </summary>
        Public Overridable Property s_CapDescontoCondicional_rpd() As String
            Get
                If Me.IsColumnNull("CapDescontoCondicional_rpd") Then
                    Return String.Empty
                End If
                Return Me.GetStringAsString(Me.GetField(Me.fields.CapDescontoCondicional_rpd, "CapDescontoCondicional_rpd"))
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull("CapDescontoCondicional_rpd")
                Else
                    Me.CapDescontoCondicional_rpd = Me.SetStringAsString(Value)
                End If
            End Set
        End Property


        ''' <summary>
        ''' Floating-point column with the empty-to-NULL rule.
        ''' </summary>
        Public Overridable Property s_PercentDescontoCondicional_rpd() As String
            Get
                If Me.IsColumnNull("PercentDescontoCondicional_rpd") Then
                    Return String.Empty
                End If
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PercentDescontoCondicional_rpd, "PercentDescontoCondicional_rpd"))
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull("PercentDescontoCondicional_rpd")
                Else
                    Me.PercentDescontoCondicional_rpd = Me.SetDoubleAsString(Value)
                End If
            End Set
        End Property


        ''' <summary>
        ''' Integer column exposed as text. An empty string writes NULL, and any other value is
        ''' parsed by SetIntegerAsString.
        ''' </summary>
        Public Overridable Property s_NumMdr_Rpd() As String
            Get
                If Me.IsColumnNull("NumMdr_Rpd") Then
                    Return String.Empty
                End If
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumMdr_Rpd, "NumMdr_Rpd"))
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    Me.SetColumnNull("NumMdr_Rpd")
                Else
                    Me.NumMdr_Rpd = Me.SetIntegerAsString(Value)
                End If
            End Set
        End Property
#End Region

#Region "Where Clause"
        ''' <summary>
        ''' Created on first access and cached, so every later call returns the same WhereClause
        ''' bound to this entity, and anything set on it persists across calls.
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
        ''' Lazily created and cached in the same way as Where, so one AggregateClause serves this
        ''' entity for its whole lifetime.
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


#Region "IHasPrimaryKey Members"
	
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command = New UAUADODB.Command
			Dim stringParam As New Text.StringBuilder
			Dim stringVals As New Text.StringBuilder
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			Me.CreateParameters(cmd)
			For Each param As UAUADODB.Parameter In cmd.Parameters
				stringParam.Append("[")
				stringParam.Append(param.Name.Replace("@", ""))
				stringParam.Append("],")
				stringVals.Append("?,")
			Next
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, stringParam.ToString(0, stringParam.Length - 1), stringVals.ToString(0, stringVals.Length - 1))
			Return cmd

	End Function

	''' <summary>
	''' Uses the same forty-five parameters as the insert. GetSQLUpdate derives the statement text
	''' from that parameter collection, so adding a column to CreateParameters also changes the
	''' UPDATE.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command = New UAUADODB.Command
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			Me.CreateParameters(cmd)
			cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
			Return cmd

	End Function

	''' <summary>
	''' Only the ten key parameters are appended here, the same ten names that GetPrimaryKeyFields
	''' returns, though in table order rather than that method's alphabetical order. The command
	''' text starts with whatever CriaDeclaracaoParametros produces for these parameters, and the
	''' DELETE with its key WHERE clause is appended after it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

			Dim stringParam As New Text.StringBuilder
			Dim cmd As UAUADODB.Command = New UAUADODB.Command
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            cmd.Parameters.Append(Parameters.Empresa_Rpd)
            cmd.Parameters.Append(Parameters.NumReceb_Rpd)
            cmd.Parameters.Append(Parameters.TipoRpg_Rpd)
            cmd.Parameters.Append(Parameters.NumCont_Rpd)
            cmd.Parameters.Append(Parameters.NumParc_Rpd)
            cmd.Parameters.Append(Parameters.NumVend_Rpd)
            cmd.Parameters.Append(Parameters.Obra_Rpd)
            cmd.Parameters.Append(Parameters.ParcType_Rpd)
            cmd.Parameters.Append(Parameters.Tipo_Rpd)
            cmd.Parameters.Append(Parameters.NumParcGer_Rpd)
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
			Return cmd

	End Function

    ''' <summary>
    ''' The order here is the column order of the generated INSERT, and the first ten entries are
    ''' the key columns. Reordering or adding entries changes the positional binding of every "?"
    ''' placeholder in that statement.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
    
		cmd.Parameters.Append(Parameters.Empresa_Rpd)
		cmd.Parameters.Append(Parameters.NumReceb_Rpd)
		cmd.Parameters.Append(Parameters.TipoRpg_Rpd)
		cmd.Parameters.Append(Parameters.NumCont_Rpd)
		cmd.Parameters.Append(Parameters.NumParc_Rpd)
		cmd.Parameters.Append(Parameters.NumVend_Rpd)
		cmd.Parameters.Append(Parameters.Obra_Rpd)
		cmd.Parameters.Append(Parameters.ParcType_Rpd)
		cmd.Parameters.Append(Parameters.Tipo_Rpd)
		cmd.Parameters.Append(Parameters.NumParcGer_Rpd)
		cmd.Parameters.Append(Parameters.PercentValor_Rpd)
		cmd.Parameters.Append(Parameters.PercentPrinc_Rpd)
		cmd.Parameters.Append(Parameters.PercentCorr_Rpd)
		cmd.Parameters.Append(Parameters.PercentJurComp_Rpd)
		cmd.Parameters.Append(Parameters.PercentJurAtr_Rpd)
		cmd.Parameters.Append(Parameters.PercentMultaAtr_Rpd)
		cmd.Parameters.Append(Parameters.PercentAcres_Rpd)
		cmd.Parameters.Append(Parameters.PercentDesc_Rpd)
		cmd.Parameters.Append(Parameters.Cap_Rpd)
		cmd.Parameters.Append(Parameters.PercentCorrAtr_Rpd)
		cmd.Parameters.Append(Parameters.CapCorrecaoAtr_Rpd)
		cmd.Parameters.Append(Parameters.CapJuros_Rpd)
		cmd.Parameters.Append(Parameters.CapCorrecao_Rpd)
		cmd.Parameters.Append(Parameters.CapMulta_Rpd)
		cmd.Parameters.Append(Parameters.CapJurosAtr_Rpd)
		cmd.Parameters.Append(Parameters.CapAcrescimo_Rpd)
		cmd.Parameters.Append(Parameters.CapDesconto_Rpd)
		cmd.Parameters.Append(Parameters.PercentDescAntec_Rpd)
		cmd.Parameters.Append(Parameters.CapDescontoAntec_Rpd)
		cmd.Parameters.Append(Parameters.PercentJurCompEmb_Rpd)
		cmd.Parameters.Append(Parameters.PercentCorrEmb_Rpd)
		cmd.Parameters.Append(Parameters.PercentTaxaBol_Rpd)
		cmd.Parameters.Append(Parameters.CapTaxaBol_Rpd)
		cmd.Parameters.Append(Parameters.ObraFiscal_Rpd)
		cmd.Parameters.Append(Parameters.PercentDescontoCusta_Rpd)
		cmd.Parameters.Append(Parameters.CapDescontoCusta_Rpd)
		cmd.Parameters.Append(Parameters.PercentDescontoImposto_Rpd)
		cmd.Parameters.Append(Parameters.HistLancRec_Rpd)
		cmd.Parameters.Append(Parameters.CapRepasse_Rpd)
		cmd.Parameters.Append(Parameters.DataContabil_Rpd)
		cmd.Parameters.Append(Parameters.ValorPrincipalPrice_rpd)
		cmd.Parameters.Append(Parameters.ValorJurosPrice_rpd)
		cmd.Parameters.Append(Parameters.CapDescontoCondicional_rpd)
		cmd.Parameters.Append(Parameters.PercentDescontoCondicional_rpd)
		cmd.Parameters.Append(Parameters.NumMdr_Rpd)

    End Sub

    ''' <summary>
    ''' The ten primary-key column names, in alphabetical order. This set must match the ten key
    ''' parameters that GetDeleteCommand appends.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

          Return New String() {"Empresa_Rpd", "NumCont_Rpd", "NumParcGer_Rpd", "NumParc_Rpd", "NumReceb_Rpd", "NumVend_Rpd", "Obra_Rpd", "ParcType_Rpd", "TipoRpg_Rpd", "Tipo_Rpd"}

    End Function
      
	
#End Region	
#Region "Object's Indexer"
	''' <summary>
	''' This positions the current row rather than returning it, counting moves from the first row.
	''' For an Index at or past RowCount, the loop makes RowCount - 1 moves and ends on the last
	''' row.
	''' Zero or a negative Index stays on the first row. Otherwise it makes Index moves: Index 3
	''' makes three moves and lands on the fourth row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		' An empty recordset takes this branch even for Index 0, since 0 >= 0 holds. It rewinds,
		' and the loop to -2 runs no moves. With one row the loop to -1 also runs none.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Return
		End If
		
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If
		
		Me.Rewind()
		For i As Integer = 0 To Index - 1
				Me.MoveNext()
		Next
		
	End Sub
#End Region	

#Region "Joins IHasJoins"

    ''' <summary>
    ''' Created on first access, and only then registered with Query through SetJoins. Later calls
    ''' return the cached proxy without registering again, so Query keeps the same instance that
    ''' callers modify.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(CType(Me._joins, DynamicQuery.ListJoinsParameter))
            End If

            Return Me._joins
        End Get
    End Property

#End Region	

#Region "Validações"

    ''' <summary>
    ''' Only the not-null check runs here. The Catch just rethrows, so the caller sees the original
    ''' exception with its stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRecebePgtoDivInfo As RecebePgtoDivInfo)


        Try
            'Empresa_Rpd,NumReceb_Rpd,TipoRpg_Rpd,NumCont_Rpd,NumParc_Rpd,NumVend_Rpd,Obra_Rpd,ParcType_Rpd,Tipo_Rpd,NumParcGer_Rpd,PercentValor_Rpd,PercentPrinc_Rpd,PercentCorr_Rpd,PercentJurComp_Rpd,PercentJurAtr_Rpd,PercentMultaAtr_Rpd,PercentAcres_Rpd,PercentDesc_Rpd,Cap_Rpd,PercentCorrAtr_Rpd,CapCorrecaoAtr_Rpd,CapJuros_Rpd,CapCorrecao_Rpd,CapMulta_Rpd,CapJurosAtr_Rpd,CapAcrescimo_Rpd,CapDesconto_Rpd,PercentDescAntec_Rpd,CapDescontoAntec_Rpd,PercentJurCompEmb_Rpd,PercentCorrEmb_Rpd,PercentTaxaBol_Rpd,CapTaxaBol_Rpd,ObraFiscal_Rpd,PercentDescontoCusta_Rpd,CapDescontoCusta_Rpd,PercentDescontoImposto_Rpd,HistLancRec_Rpd,CapRepasse_Rpd,DataContabil_Rpd,ValorPrincipalPrice_rpd,ValorJurosPrice_rpd,CapDescontoCondicional_rpd,PercentDescontoCondicional_rpd,NumMdr_Rpd

            ValidaDadosNotNull(objRecebePgtoDivInfo)


        Catch
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_Rpd As Int16, ByVal NumCont_Rpd As Int16, ByVal NumParcGer_Rpd As Int32, ByVal NumParc_Rpd As Int32, ByVal NumReceb_Rpd As Int32, ByVal NumVend_Rpd As Int32, ByVal Obra_Rpd As String, ByVal ParcType_Rpd As String, ByVal TipoRpg_Rpd As String, ByVal Tipo_Rpd As String)

    End Sub

    ''' <summary>
    ''' Collects every missing field before throwing, so one exception reports all of them. If
    ''' TipoRpg_Rpd and Cap_Rpd are Nothing, the message argument becomes "TipoRpg_Rpd,Cap_Rpd,"
    ''' with a trailing comma. Only these sixteen fields are checked, and any other field may be
    ''' Nothing without an error here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRecebePgtoDivInfo As RecebePgtoDivInfo)
        Dim ValoresInvalidos As String = ""
        Try
            If objRecebePgtoDivInfo.TipoRpg_Rpd Is Nothing Then ValoresInvalidos += "TipoRpg_Rpd,"
            If objRecebePgtoDivInfo.Obra_Rpd Is Nothing Then ValoresInvalidos += "Obra_Rpd,"
            If objRecebePgtoDivInfo.ParcType_Rpd Is Nothing Then ValoresInvalidos += "ParcType_Rpd,"
            If objRecebePgtoDivInfo.Tipo_Rpd Is Nothing Then ValoresInvalidos += "Tipo_Rpd,"
            If objRecebePgtoDivInfo.Cap_Rpd Is Nothing Then ValoresInvalidos += "Cap_Rpd,"
            If objRecebePgtoDivInfo.CapCorrecaoAtr_Rpd Is Nothing Then ValoresInvalidos += "CapCorrecaoAtr_Rpd,"
            If objRecebePgtoDivInfo.CapJuros_Rpd Is Nothing Then ValoresInvalidos += "CapJuros_Rpd,"
            If objRecebePgtoDivInfo.CapCorrecao_Rpd Is Nothing Then ValoresInvalidos += "CapCorrecao_Rpd,"
            If objRecebePgtoDivInfo.CapMulta_Rpd Is Nothing Then ValoresInvalidos += "CapMulta_Rpd,"
            If objRecebePgtoDivInfo.CapJurosAtr_Rpd Is Nothing Then ValoresInvalidos += "CapJurosAtr_Rpd,"
            If objRecebePgtoDivInfo.CapAcrescimo_Rpd Is Nothing Then ValoresInvalidos += "CapAcrescimo_Rpd,"
            If objRecebePgtoDivInfo.CapDesconto_Rpd Is Nothing Then ValoresInvalidos += "CapDesconto_Rpd,"
            If objRecebePgtoDivInfo.CapDescontoAntec_Rpd Is Nothing Then ValoresInvalidos += "CapDescontoAntec_Rpd,"
            If objRecebePgtoDivInfo.ObraFiscal_Rpd Is Nothing Then ValoresInvalidos += "ObraFiscal_Rpd,"
            If objRecebePgtoDivInfo.CapDescontoCusta_Rpd Is Nothing Then ValoresInvalidos += "CapDescontoCusta_Rpd,"
            If objRecebePgtoDivInfo.CapRepasse_Rpd Is Nothing Then ValoresInvalidos += "CapRepasse_Rpd,"


            ' Throws only when at least one name was collected. The first argument is an empty
            ' string, and the list of names goes in the second.
            If ValoresInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", ValoresInvalidos)
            End If
        Catch
            Throw
        End Try

    End Sub
#End Region

#Region "AddNew, Insert, Alter"

    ''' <summary>
    ''' Puts the Info into the recordset's current row. That row is either the existing row matching
    ''' the primary key or a newly appended one. The values are only assigned to the row here.
    ''' Nothing in this method issues a command to the database.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRecebePgtoDivInfo As RecebePgtoDivInfo)

        Try

            ValidaDados(objRecebePgtoDivInfo)


            ' With rows present, the method looks the key up first, so an existing row is
            ' overwritten in place rather than duplicated. An empty recordset skips the lookup and
            ' always appends.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objRecebePgtoDivInfo)
                ' EOF after FindByPrimaryKey means no row matched, so a new row is appended.
                ' Otherwise the cursor stays on the matching row and the assignments below
                ' overwrite it.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    Me.AddNew()
                End If
            Else
                Me.AddNew()
            End If

            ' Key columns are assigned even on a found row. They carry the same key values the
            ' lookup matched on.
            Me.Empresa_Rpd=objRecebePgtoDivInfo.Empresa_Rpd
            Me.NumReceb_Rpd=objRecebePgtoDivInfo.NumReceb_Rpd
            Me.TipoRpg_Rpd=objRecebePgtoDivInfo.TipoRpg_Rpd
            Me.NumCont_Rpd=objRecebePgtoDivInfo.NumCont_Rpd
            Me.NumParc_Rpd=objRecebePgtoDivInfo.NumParc_Rpd
            Me.NumVend_Rpd=objRecebePgtoDivInfo.NumVend_Rpd
            Me.Obra_Rpd=objRecebePgtoDivInfo.Obra_Rpd
            Me.ParcType_Rpd=objRecebePgtoDivInfo.ParcType_Rpd
            Me.Tipo_Rpd=objRecebePgtoDivInfo.Tipo_Rpd
            Me.NumParcGer_Rpd=objRecebePgtoDivInfo.NumParcGer_Rpd
            Me.PercentValor_Rpd=objRecebePgtoDivInfo.PercentValor_Rpd
            Me.PercentPrinc_Rpd=objRecebePgtoDivInfo.PercentPrinc_Rpd
            Me.PercentCorr_Rpd=objRecebePgtoDivInfo.PercentCorr_Rpd
            Me.PercentJurComp_Rpd=objRecebePgtoDivInfo.PercentJurComp_Rpd
            Me.PercentJurAtr_Rpd=objRecebePgtoDivInfo.PercentJurAtr_Rpd
            Me.PercentMultaAtr_Rpd=objRecebePgtoDivInfo.PercentMultaAtr_Rpd
            Me.PercentAcres_Rpd=objRecebePgtoDivInfo.PercentAcres_Rpd
            Me.PercentDesc_Rpd=objRecebePgtoDivInfo.PercentDesc_Rpd
            Me.Cap_Rpd=objRecebePgtoDivInfo.Cap_Rpd
            Me.PercentCorrAtr_Rpd=objRecebePgtoDivInfo.PercentCorrAtr_Rpd
            Me.CapCorrecaoAtr_Rpd=objRecebePgtoDivInfo.CapCorrecaoAtr_Rpd
            Me.CapJuros_Rpd=objRecebePgtoDivInfo.CapJuros_Rpd
            Me.CapCorrecao_Rpd=objRecebePgtoDivInfo.CapCorrecao_Rpd
            Me.CapMulta_Rpd=objRecebePgtoDivInfo.CapMulta_Rpd
            Me.CapJurosAtr_Rpd=objRecebePgtoDivInfo.CapJurosAtr_Rpd
            Me.CapAcrescimo_Rpd=objRecebePgtoDivInfo.CapAcrescimo_Rpd
            Me.CapDesconto_Rpd=objRecebePgtoDivInfo.CapDesconto_Rpd
            ' For six columns, a NULL on the source is carried over as a NULL column instead of
            ' being read through the typed property. The six are PercentDescAntec_Rpd,
            ' CapTaxaBol_Rpd, HistLancRec_Rpd, DataContabil_Rpd, CapDescontoCondicional_rpd and
            ' NumMdr_Rpd. Every other column is copied by direct assignment.
            If objRecebePgtoDivInfo.IsColumnNull(objRecebePgtoDivInfo.ColumnNames().PercentDescAntec_Rpd) Then
                Me.SetColumnNull(objRecebePgtoDivInfo.ColumnNames().PercentDescAntec_Rpd)
            Else
                Me.PercentDescAntec_Rpd=objRecebePgtoDivInfo.PercentDescAntec_Rpd
            End If
            Me.CapDescontoAntec_Rpd=objRecebePgtoDivInfo.CapDescontoAntec_Rpd
            Me.PercentJurCompEmb_Rpd=objRecebePgtoDivInfo.PercentJurCompEmb_Rpd
            Me.PercentCorrEmb_Rpd=objRecebePgtoDivInfo.PercentCorrEmb_Rpd
            Me.PercentTaxaBol_Rpd=objRecebePgtoDivInfo.PercentTaxaBol_Rpd
            ' Same NULL carry-over as PercentDescAntec_Rpd.
            If objRecebePgtoDivInfo.IsColumnNull(objRecebePgtoDivInfo.ColumnNames().CapTaxaBol_Rpd) Then
                Me.SetColumnNull(objRecebePgtoDivInfo.ColumnNames().CapTaxaBol_Rpd)
            Else
                Me.CapTaxaBol_Rpd=objRecebePgtoDivInfo.CapTaxaBol_Rpd
            End If
            Me.ObraFiscal_Rpd=objRecebePgtoDivInfo.ObraFiscal_Rpd
            Me.PercentDescontoCusta_Rpd=objRecebePgtoDivInfo.PercentDescontoCusta_Rpd
            Me.CapDescontoCusta_Rpd=objRecebePgtoDivInfo.CapDescontoCusta_Rpd
            Me.PercentDescontoImposto_Rpd=objRecebePgtoDivInfo.PercentDescontoImposto_Rpd
            ' Same NULL carry-over. Because the null is copied as a column state, an empty history
            ' text does not arise from a null source here.
            If objRecebePgtoDivInfo.IsColumnNull(objRecebePgtoDivInfo.ColumnNames().HistLancRec_Rpd) Then
                Me.SetColumnNull(objRecebePgtoDivInfo.ColumnNames().HistLancRec_Rpd)
            Else
                Me.HistLancRec_Rpd=objRecebePgtoDivInfo.HistLancRec_Rpd
            End If
            Me.CapRepasse_Rpd=objRecebePgtoDivInfo.CapRepasse_Rpd
            ' A NULL date is carried over as NULL rather than read through the typed date
            ' property.
            If objRecebePgtoDivInfo.IsColumnNull(objRecebePgtoDivInfo.ColumnNames().DataContabil_Rpd) Then
                Me.SetColumnNull(objRecebePgtoDivInfo.ColumnNames().DataContabil_Rpd)
            Else
                Me.DataContabil_Rpd=objRecebePgtoDivInfo.DataContabil_Rpd
            End If
            Me.ValorPrincipalPrice_rpd=objRecebePgtoDivInfo.ValorPrincipalPrice_rpd
            Me.ValorJurosPrice_rpd=objRecebePgtoDivInfo.ValorJurosPrice_rpd
            ' Same NULL carry-over for this text column.
            If objRecebePgtoDivInfo.IsColumnNull(objRecebePgtoDivInfo.ColumnNames().CapDescontoCondicional_rpd) Then
                Me.SetColumnNull(objRecebePgtoDivInfo.ColumnNames().CapDescontoCondicional_rpd)
            Else
                Me.CapDescontoCondicional_rpd=objRecebePgtoDivInfo.CapDescontoCondicional_rpd
            End If
            Me.PercentDescontoCondicional_rpd=objRecebePgtoDivInfo.PercentDescontoCondicional_rpd
            ' Same NULL carry-over for the integer column.
            If objRecebePgtoDivInfo.IsColumnNull(objRecebePgtoDivInfo.ColumnNames().NumMdr_Rpd) Then
                Me.SetColumnNull(objRecebePgtoDivInfo.ColumnNames().NumMdr_Rpd)
            Else
                Me.NumMdr_Rpd=objRecebePgtoDivInfo.NumMdr_Rpd
            End If
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so a missing required field throws
    ''' ExceptionValoresInvalidos and the base Insert is never called. DirectCast passes the same
    ''' object typed as Info to the base overload.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objRecebePgtoDivInfo As RecebePgtoDivInfo)

        Try

            ValidaDados(objRecebePgtoDivInfo)

            Me.Insert(DirectCast(objRecebePgtoDivInfo, Info))

        Catch
            Throw
        End Try
    End Sub

     ''' <summary>
     ''' Same order as Insert: validate the required fields first, then delegate to the base Alter
     ''' with the object typed as Info.
     ''' </summary>
     Public Overloads Sub Alter(ByVal objRecebePgtoDivInfo As RecebePgtoDivInfo)
         
         Try

             ValidaDados(objRecebePgtoDivInfo)

             Me.Alter(DirectCast(objRecebePgtoDivInfo, Info))

         Catch
             Throw
         End Try
    End Sub
#End Region

#Region "Delete"
	
	''' <summary>
	''' Deletes a register on the database.
	''' </summary>
	Public Overloads Sub Delete(ByVal Empresa_Rpd As Int16, ByVal NumCont_Rpd As Int16, ByVal NumParcGer_Rpd As Int32, ByVal NumParc_Rpd As Int32, ByVal NumReceb_Rpd As Int32, ByVal NumVend_Rpd As Int32, ByVal Obra_Rpd As String, ByVal ParcType_Rpd As String, ByVal TipoRpg_Rpd As String, ByVal Tipo_Rpd As String)

        Try

            ' ValidaDELETE has an empty body, so no key value is rejected before the delete.
            ValidaDELETE(Empresa_Rpd, NumCont_Rpd, NumParcGer_Rpd, NumParc_Rpd, NumReceb_Rpd, NumVend_Rpd, Obra_Rpd, ParcType_Rpd, TipoRpg_Rpd, Tipo_Rpd)

            ' Only the ten key fields are filled on this Info. The other fields keep their
            ' defaults, and base Delete receives it as the description of the row to remove.
            Dim objInfo As New RecebePgtoDivInfo

		objInfo.Empresa_Rpd= Empresa_Rpd
		objInfo.NumReceb_Rpd= NumReceb_Rpd
		objInfo.TipoRpg_Rpd= TipoRpg_Rpd
		objInfo.NumCont_Rpd= NumCont_Rpd
		objInfo.NumParc_Rpd= NumParc_Rpd
		objInfo.NumVend_Rpd= NumVend_Rpd
		objInfo.Obra_Rpd= Obra_Rpd
		objInfo.ParcType_Rpd= ParcType_Rpd
		objInfo.Tipo_Rpd= Tipo_Rpd
		objInfo.NumParcGer_Rpd= NumParcGer_Rpd
		' Called with the Info built above. The key values passed in are the only data it supplies
		' to the delete.
		Me.Delete(objInfo)

        Catch
            Throw
        End Try
	End Sub	
#End Region	


End Class
