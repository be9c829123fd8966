' Represents one row of a received-receivable table. Its string-typed wrappers expose typed
' columns as text, and an empty string stands for database NULL. Insert and update commands are
' built from one shared parameter list. The insert leaves the identity key out of the column list
' and reads it back through an output parameter. Delete binds only that key. Lazily created where,
' aggregate and join helpers hang off the entity. Required fields are checked before persisting,
' and every missing one is reported in a single exception.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _VendaCarteiraReceberRecebida
	Inherits SqlClientEntity

#Region "String Properties"

	''' <summary>
	''' Getter returns an empty string for a NULL column and otherwise formats the numeric value
	''' through the base class helper. Setter turns an empty string into NULL. Because VB's = treats
	''' Nothing as equal to String.Empty, assigning Nothing also clears the column. A string of
	''' spaces is not treated as empty and goes to the converter.
	''' </summary>
	Public Overridable Property s_ValDescontoCusta_vcr() As String
        Get
            If MyBase.IsColumnNull("ValDescontoCusta_vcr") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontoCusta_vcr, "ValDescontoCusta_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValDescontoCusta_vcr")
            Else
                Me.ValDescontoCusta_vcr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

	Public Overridable Property s_ValDescontoImposto_vcr() As String
        Get
            If MyBase.IsColumnNull("ValDescontoImposto_vcr") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontoImposto_vcr, "ValDescontoImposto_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValDescontoImposto_vcr")
            Else
                Me.ValDescontoImposto_vcr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

	''' <summary>
	''' The Cap* wrappers read and write through the string helpers instead of the double helpers,
	''' but NULL handling is the same: empty in, NULL stored; NULL stored, empty out.
	''' </summary>
	Public Overridable Property s_CapRepasse_vcr() As String
        Get
            If MyBase.IsColumnNull("CapRepasse_vcr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapRepasse_vcr, "CapRepasse_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CapRepasse_vcr")
            Else
                Me.CapRepasse_vcr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

	Public Overridable Property s_CapAcrescimo_vcr() As String
        Get
            If MyBase.IsColumnNull("CapAcrescimo_vcr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapAcrescimo_vcr, "CapAcrescimo_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CapAcrescimo_vcr")
            Else
                Me.CapAcrescimo_vcr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

	Public Overridable Property s_CapDesconto_vcr() As String
        Get
            If MyBase.IsColumnNull("CapDesconto_vcr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapDesconto_vcr, "CapDesconto_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CapDesconto_vcr")
            Else
                Me.CapDesconto_vcr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

	Public Overridable Property s_CapDescontoCondicional_vcr() As String
        Get
            If MyBase.IsColumnNull("CapDescontoCondicional_vcr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CapDescontoCondicional_vcr, "CapDescontoCondicional_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CapDescontoCondicional_vcr")
            Else
                Me.CapDescontoCondicional_vcr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

	''' <summary>
	''' The date value is formatted and parsed by the base class DateTime helpers, so the text
	''' format accepted here is whatever those helpers use.
	''' </summary>
	Public Overridable Property s_Data_vcr() As String
        Get
            If MyBase.IsColumnNull("Data_vcr") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_vcr, "Data_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Data_vcr")
            Else
                Me.Data_vcr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

	Public Overridable Property s_StatusEnvioParcelaFidc_vcr() As String
        Get
            If MyBase.IsColumnNull("StatusEnvioParcelaFidc_vcr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.StatusEnvioParcelaFidc_vcr, "StatusEnvioParcelaFidc_vcr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("StatusEnvioParcelaFidc_vcr")
            Else
                Me.StatusEnvioParcelaFidc_vcr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first access and then kept, so repeated calls to Where on the same entity return
    ''' one shared clause object.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            
            Return _whereClause
        End Get
    End Property

	Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            
            Return _aggregateClause
        End Get
    End Property
	
#End Region	

#Region "Method Insert, Update, Delete, GetInsertCommand, GetUpdateCommand, GetDeleteCommand"

	''' <summary>
	''' Builds a parameterized INSERT whose ? placeholders bind by position to the parameters in the
	''' order CreateParameters appended them.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command
		cmd = New Command
        
        cmd.CommandType = CommandTypeEnum.adCmdText
            
		Dim ColumnsString As New StringBuilder
		Dim ValuesString As New StringBuilder
		CreateParameters(cmd)
		Dim prms As UAUADODB.Parameters = cmd.Parameters
		Dim prm As Parameter
		
		' Each parameter other than the key becomes a bracketed column, with "@" stripped from its
		' name, plus one "?" placeholder. For example, @Idvc_vcr and @Excluida_vcr produce
		' "[Idvc_vcr],[Excluida_vcr]," and "?,?,".
		For Each prm In prms
			If prm.Name<> Parameters.Id_vcr.Name Then
				ColumnsString.Append("[")
				ColumnsString.Append(prm.Name.Replace("@", ""))
				ColumnsString.Append("],")
				ValuesString.Append("?,")
			End If
		Next


		Dim param As Parameter
		param = New Parameter
		param = cmd.Parameters(Parameters.Id_vcr.Name)
		' The key becomes an output parameter so SCOPE_IDENTITY() can be returned into it. This
		' works only because Id_vcr is the last parameter appended, which lines it up with the
		' final "?" in the SELECT.
		param.Direction = ParameterDirectionEnum.adParamOutput		
                        
        ' ToString(0, Length - 1) drops the trailing comma from each list. That assumes at least
        ' one non-key column, which CreateParameters always supplies. The result has the shape
        ' INSERT INTO [table] ([a],[b]) VALUES (?,?) SELECT ? = SCOPE_IDENTITY().
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource,	 ColumnsString.ToString(0, ColumnsString.Length - 1), ValuesString.ToString(0, ValuesString.Length - 1), "?")

		Return cmd

    End Function
	
	''' <summary>
	''' Uses the same full parameter list as the insert, key included. The SQL text itself comes
	''' from the base class GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
    
        Dim cmd As Command
		cmd = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
    
    End Function
    
    ''' <summary>
    ''' Only the primary key parameter is bound. Text generated from the command's parameters goes
    ''' ahead of the DELETE statement, and the WHERE part comes from the base class key clause.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim wColumnsString As New StringBuilder
     
        Dim cmd As Command
   	 	cmd = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append (Parameters.Id_vcr) 'WHERE CLAUSE is the PK
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd				
	
   End Function
	
#End Region

#Region "private void CreateParameters(Command cmd)"

	''' <summary>
	''' Append order matters: GetInsertCommand emits placeholders in this order, and Id_vcr must
	''' stay last to match the trailing SELECT ? = SCOPE_IDENTITY(). Adding a column means appending
	''' it before Id_vcr.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command)
		cmd.Parameters.Append(Parameters.Idvc_vcr)
		cmd.Parameters.Append(Parameters.Excluida_vcr)
		cmd.Parameters.Append(Parameters.Empresa_vcr)
		cmd.Parameters.Append(Parameters.Obra_vcr)
		cmd.Parameters.Append(Parameters.NumVend_vcr)
		cmd.Parameters.Append(Parameters.Tipo_vcr)
		cmd.Parameters.Append(Parameters.NumParc_vcr)
		cmd.Parameters.Append(Parameters.NumParcGer_vcr)
		cmd.Parameters.Append(Parameters.DataContabil_vcr)
		cmd.Parameters.Append(Parameters.DataEstorno_vcr)
		cmd.Parameters.Append(Parameters.Cap_vcr)
		cmd.Parameters.Append(Parameters.PadraoCobrancaOriginal_vcr)
		cmd.Parameters.Append(Parameters.UsrCad_vcr)
		cmd.Parameters.Append(Parameters.DataCad_vcr)
		cmd.Parameters.Append(Parameters.UsrExclusao_vcr)
		cmd.Parameters.Append(Parameters.TipoExclusao_vcr)
		cmd.Parameters.Append(Parameters.Valor_vcr)
		cmd.Parameters.Append(Parameters.ValorPrincipalPrice_vcr)
		cmd.Parameters.Append(Parameters.CapJuros_vcr)
		cmd.Parameters.Append(Parameters.VlJurosParc_vcr)
		cmd.Parameters.Append(Parameters.ValorJurosPrice_vcr)
		cmd.Parameters.Append(Parameters.VlJurosParcEmb_vcr)
		cmd.Parameters.Append(Parameters.CapCorrecao_vcr)
		cmd.Parameters.Append(Parameters.VlCorrecao_vcr)
		cmd.Parameters.Append(Parameters.VlCorrecaoEmb_vcr)
		cmd.Parameters.Append(Parameters.CapMulta_vcr)
		cmd.Parameters.Append(Parameters.VlMulta_vcr)
		cmd.Parameters.Append(Parameters.CapJurosAtr_vcr)
		cmd.Parameters.Append(Parameters.VlJuros_vcr)
		cmd.Parameters.Append(Parameters.CapCorrecaoAtr_vcr)
		cmd.Parameters.Append(Parameters.VlCorrecaoAtr_vcr)
		cmd.Parameters.Append(Parameters.CapDescontoAntec_vcr)
		cmd.Parameters.Append(Parameters.VlrDescAdiant_vcr)
		cmd.Parameters.Append(Parameters.CapTaxaBol_vcr)
		cmd.Parameters.Append(Parameters.VlTaxaBol_vcr)
		cmd.Parameters.Append(Parameters.CapDescontoCusta_vcr)
		cmd.Parameters.Append(Parameters.ValDescontoCusta_vcr)
		cmd.Parameters.Append(Parameters.ValDescontoImposto_vcr)
		cmd.Parameters.Append(Parameters.CapRepasse_vcr)
		cmd.Parameters.Append(Parameters.CapAcrescimo_vcr)
		cmd.Parameters.Append(Parameters.CapDesconto_vcr)
		cmd.Parameters.Append(Parameters.CapDescontoCondicional_vcr)
		cmd.Parameters.Append(Parameters.Data_vcr)
		cmd.Parameters.Append(Parameters.StatusEnvioParcelaFidc_vcr)
		cmd.Parameters.Append(Parameters.Id_vcr)
	End Sub
	
#End Region

#Region "GetPrimaryKeyFields()"
	''' <summary>
	''' The key column is also the identity column, which is why the insert omits it and reads it
	''' back instead of sending it.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Id_vcr"}
    End Function
#End Region	

  	Protected Overrides Function GetIdentityField() As String
        Return "Id_vcr"
    End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so the index is zero-based. For
	''' example, Index 3 takes three MoveNext calls and lands on the fourth row. Index 0 or any
	''' negative value goes to the first row. An index at or beyond RowCount moves to the last
	''' row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
        ' To reach the last row, the cursor rewinds and moves RowCount - 1 times. For example,
        ' with RowCount 5 the loop runs y = 0..3, four moves, and stops on the fifth row. With
        ' RowCount 0, any non-negative index ends here after only a rewind, because the loop from
        ' 0 To -2 does not run.
        If (Index >= MyBase.RowCount) Then
			MyBase.Rewind()
			Dim y As Integer
			For y = 0 To RowCount - 2
				MyBase.MoveNext
			Next			
			Exit Sub
        End If
        If (Index <= 0) Then
            MyBase.Rewind()
            Exit Sub
        End If        
        
        MyBase.Rewind()
        ' Move to the row.
        Dim x aS Integer
		' Index 3 runs x = 0..2, three MoveNext calls from the first row.
		For x = 0 To Index - 1
			MyBase.MoveNext
		Next
    End Sub

#Region "Joins Collection"

    ''' <summary>
    ''' Created once, on first access. That first access is also when the proxy is registered with
    ''' the base query, so later calls return the same instance without registering again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If	

    	    Return _joins
        End Get
     End Property
    
#End Region    

	#Region "ValidaDados"
	''' <summary>
	''' Only the not-null checks run here. The catch rethrows with Throw, so callers receive the
	''' original exception and stack trace unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objVendaCarteiraReceberRecebidaInfo As VendaCarteiraReceberRecebidaInfo)		
		Try			
			
			ValidaDadosNotNull(objVendaCarteiraReceberRecebidaInfo)
			
		Catch ex As Exception
			Throw
		End Try			
	End Sub
	
	Private Sub ValidaDELETE(ByVal Id_vcr As Integer)
	End Sub
	
	''' <summary>
	''' Checks every required field before throwing, so one exception names all the missing ones.
	''' For example, missing Obra_vcr and UsrCad_vcr give "Obra_vcr,UsrCad_vcr," with a trailing
	''' comma left in place.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objVendaCarteiraReceberRecebidaInfo As VendaCarteiraReceberRecebidaInfo)
		Dim strErro As String = ""
		Try
			
			If(objVendaCarteiraReceberRecebidaInfo.Obra_vcr Is Nothing) Then
				strErro = strErro & "Obra_vcr,"
			End If
			
			If(objVendaCarteiraReceberRecebidaInfo.Tipo_vcr Is Nothing) Then
				strErro = strErro & "Tipo_vcr,"
			End If
			
			If(objVendaCarteiraReceberRecebidaInfo.DataContabil_vcr = "#12:00:00 AM#") Then
				strErro = strErro & "DataContabil_vcr,"
			End If
			
			If(objVendaCarteiraReceberRecebidaInfo.UsrCad_vcr Is Nothing) Then
				strErro = strErro & "UsrCad_vcr,"
			End If
			
			If(objVendaCarteiraReceberRecebidaInfo.DataCad_vcr = "#12:00:00 AM#") Then
				strErro = strErro & "DataCad_vcr,"
			End If
			
			If(objVendaCarteiraReceberRecebidaInfo.Data_vcr = "#12:00:00 AM#") Then
				strErro = strErro & "Data_vcr,"
			End If
			
			' Nothing is thrown when every check passes, leaving strErro empty.
			If strErro <> "" Then
				Throw New ExceptionValoresInvalidos("", strErro)
			End If
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region

End Class
