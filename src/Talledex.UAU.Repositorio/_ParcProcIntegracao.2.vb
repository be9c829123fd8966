' Gives string views of nullable table columns, builds text commands for inserting, updating and
' deleting one row, moves the row cursor to an index, lazily creates where, aggregate and join
' helpers, and checks required fields. Each string property maps NULL to an empty string on read
' and an empty string to NULL on write, converting through the base class's Get/Set helpers for
' the column's type. GetInsertCommand and GetUpdateCommand both fill their parameters through
' CreateParameters, so both see the same columns in the same order. GetDeleteCommand appends only
' the key parameters and builds its condition from GetWherePrimaryKey.
Imports System.Text
Imports UAUADODB

Partial Public MustInherit Class _ParcProcIntegracao
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Members"

#End Region

#Region "Public Properties"

	''' <summary>
	''' Checks IsColumnNull before calling GetField, so a NULL column is read as String.Empty and
	''' never converted. The setter uses VB's string = operator, which treats Nothing as equal to
	''' "", so assigning either Nothing or "" stores NULL rather than an empty string. Writing ""
	''' and reading it back therefore gives "".
	''' </summary>
	Overridable Property s_ObsPag_Proc() As String
		Get
			If Me.IsColumnNull("ObsPag_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ObsPag_Proc, "ObsPag_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ObsPag_Proc")
			Else
				Me.ObsPag_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Works like s_ObsPag_Proc: NULL reads as "", and "" or Nothing writes NULL; any other text
	''' passes through SetStringAsString into ObsEntreg_Proc.
	''' </summary>
	Overridable Property s_ObsEntreg_Proc() As String
		Get
			If Me.IsColumnNull("ObsEntreg_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ObsEntreg_Proc, "ObsEntreg_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ObsEntreg_Proc")
			Else
				Me.ObsEntreg_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL/empty mapping; ValidaDadosNotNull rejects a record whose ObraFisc_Proc is Nothing,
	''' so this column must be set before a validated write.
	''' </summary>
	Overridable Property s_ObraFisc_Proc() As String
		Get
			If Me.IsColumnNull("ObraFisc_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ObraFisc_Proc, "ObraFisc_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ObraFisc_Proc")
			Else
				Me.ObraFisc_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_EndEntr_Proc() As String
		Get
			If Me.IsColumnNull("EndEntr_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.EndEntr_Proc, "EndEntr_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("EndEntr_Proc")
			Else
				Me.EndEntr_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_EndPag_Proc() As String
		Get
			If Me.IsColumnNull("EndPag_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.EndPag_Proc, "EndPag_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("EndPag_Proc")
			Else
				Me.EndPag_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern as the other text columns; setting "" clears the column to NULL rather than
	''' storing an empty history string.
	''' </summary>
	Overridable Property s_HistLanc_Proc() As String
		Get
			If Me.IsColumnNull("HistLanc_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.HistLanc_Proc, "HistLanc_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("HistLanc_Proc")
			Else
				Me.HistLanc_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_CategMovFin_Proc() As String
		Get
			If Me.IsColumnNull("CategMovFin_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CategMovFin_Proc, "CategMovFin_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CategMovFin_Proc")
			Else
				Me.CategMovFin_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_HistLancPago_Proc() As String
		Get
			If Me.IsColumnNull("HistLancPago_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.HistLancPago_Proc, "HistLancPago_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("HistLancPago_Proc")
			Else
				Me.HistLancPago_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Although the column is handled as text, the same rule holds: "" or Nothing becomes NULL, and
	''' NULL is returned as "".
	''' </summary>
	Overridable Property s_UsrConfDt_Proc() As String
		Get
			If Me.IsColumnNull("UsrConfDt_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrConfDt_Proc, "UsrConfDt_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("UsrConfDt_Proc")
			Else
				Me.UsrConfDt_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_UsrConfVl_Proc() As String
		Get
			If Me.IsColumnNull("UsrConfVl_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrConfVl_Proc, "UsrConfVl_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("UsrConfVl_Proc")
			Else
				Me.UsrConfVl_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_UsrConfQdade_Proc() As String
		Get
			If Me.IsColumnNull("UsrConfQdade_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrConfQdade_Proc, "UsrConfQdade_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("UsrConfQdade_Proc")
			Else
				Me.UsrConfQdade_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Unlike the text columns, the value goes through GetIntegerAsString and SetIntegerAsString,
	''' so the string is converted to and from the integer column; only "" or Nothing selects NULL.
	''' </summary>
	Overridable Property s_Banco_Proc() As String
		Get
			If Me.IsColumnNull("Banco_Proc") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Banco_Proc, "Banco_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Banco_Proc")
			Else
				Me.Banco_Proc = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column with the same rule: "" or Nothing clears the column to NULL.
	''' </summary>
	Overridable Property s_Conta_Proc() As String
		Get
			If Me.IsColumnNull("Conta_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Conta_Proc, "Conta_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("Conta_Proc")
			Else
				Me.Conta_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_TipoChq_Proc() As String
		Get
			If Me.IsColumnNull("TipoChq_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.TipoChq_Proc, "TipoChq_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("TipoChq_Proc")
			Else
				Me.TipoChq_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_EspecieDoc_proc() As String
		Get
			If Me.IsColumnNull("EspecieDoc_proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.EspecieDoc_proc, "EspecieDoc_proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("EspecieDoc_proc")
			Else
				Me.EspecieDoc_proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_FormaPgto_proc() As String
		Get
			If Me.IsColumnNull("FormaPgto_proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.FormaPgto_proc, "FormaPgto_proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("FormaPgto_proc")
			Else
				Me.FormaPgto_proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Converts through GetByteAsString and SetByteAsString, so a non-empty value is stored in the
	''' byte-typed column; "" or Nothing stores NULL.
	''' </summary>
	Overridable Property s_TipoPgto_proc() As String
		Get
			If Me.IsColumnNull("TipoPgto_proc") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.TipoPgto_proc, "TipoPgto_proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("TipoPgto_proc")
			Else
				Me.TipoPgto_proc = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_CodigoBarra_proc() As String
		Get
			If Me.IsColumnNull("CodigoBarra_proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.CodigoBarra_proc, "CodigoBarra_proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CodigoBarra_proc")
			Else
				Me.CodigoBarra_proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_ConvenioConta_Proc() As String
		Get
			If Me.IsColumnNull("ConvenioConta_Proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.ConvenioConta_Proc, "ConvenioConta_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("ConvenioConta_Proc")
			Else
				Me.ConvenioConta_Proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer column handled like s_Banco_Proc: the string is converted by SetIntegerAsString
	''' unless it is "" or Nothing, which stores NULL.
	''' </summary>
	Overridable Property s_CodPesNovoBeneficiario_proc() As String
		Get
			If Me.IsColumnNull("CodPesNovoBeneficiario_proc") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.CodPesNovoBeneficiario_proc, "CodPesNovoBeneficiario_proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("CodPesNovoBeneficiario_proc")
			Else
				Me.CodPesNovoBeneficiario_proc = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text column; like every other property here, an empty value stores NULL, so an empty string
	''' can't be kept as a value distinct from NULL.
	''' </summary>
	Overridable Property s_PixCopiaCola_proc() As String
		Get
			If Me.IsColumnNull("PixCopiaCola_proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.PixCopiaCola_proc, "PixCopiaCola_proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("PixCopiaCola_proc")
			Else
				Me.PixCopiaCola_proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_PixTxid_proc() As String
		Get
			If Me.IsColumnNull("PixTxid_proc") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.PixTxid_proc, "PixTxid_proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull("PixTxid_proc")
			Else
				Me.PixTxid_proc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first access and cached in _whereClause, so later calls return the same instance
    ''' and conditions set through one call are still there on the next.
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
    ''' Same lazy creation as Where: one AggregateClause per entity, kept in _aggregateClause and
    ''' reused on every later access.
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

#Region "Comandos Select/Delete/Insert/Update"
#Region "Métodos Insert/Update/Delete/Select"

    ''' <summary>
    ''' 	Insere um registro na tabela
    ''' </summary>
    ''' <returns> retorna um objeto UAUADODB.Command com os parametros para Insert </returns>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' Builds the column list and the placeholder list side by side from one pass over the
        ' parameters, so the nth column always lines up with the nth "?" placeholder.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim strInsertColumnsParameters As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim strInsertValuesParameters As System.Text.StringBuilder = New System.Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Each parameter name has "@" removed and is wrapped in brackets as a column name, and one
        ' positional "?" is added per parameter; the values are bound by order, not by name.
        For Each param As Parameter In cmd.Parameters
            strInsertColumnsParameters.Append("[")
            strInsertColumnsParameters.Append(param.Name.Replace("@", ""))
            strInsertColumnsParameters.Append("],")
            strInsertValuesParameters.Append("?,")
        Next
        ' ToString(0, Length - 1) cuts the trailing comma from each list. For parameters @A and @B
        ' the lists become "[A],[B]" and "?,?", giving INSERT INTO [source] ([A],[B]) VALUES
        ' (?,?). CreateParameters always adds 33 parameters, so neither list is empty when
        ' trimmed.
        cmd.CommandText = String.Format(("INSERT INTO [{0}] ({1}) VALUES ({2})  "), Me.QuerySource, strInsertColumnsParameters.ToString(0, strInsertColumnsParameters.Length - 1), strInsertValuesParameters.ToString(0, strInsertValuesParameters.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' 	Atualiza um registro na tabela
    ''' </summary>
    ''' <returns> retorna um objeto UAUADODB.Command com os parametros para Update </returns>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Uses the same 33 parameters as the insert and lets GetSQLUpdate build the statement text
        ' from that collection.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' 	Deleta um registro da tabela
    ''' </summary>
    ''' <returns> retorna um objeto UAUADODB.Command com os parametros para Delete </returns>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strWhere As New System.Text.StringBuilder
        Dim cmd As Command = New Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the four key parameters are appended, in the order Empresa, Num, NumParc, Obra.
        cmd.Parameters.Append(Parameters.Empresa_Proc)
        cmd.Parameters.Append(Parameters.Num_Proc)
        cmd.Parameters.Append(Parameters.NumParc_Proc)
        cmd.Parameters.Append(Parameters.Obra_Proc)
        ' The text that CriaDeclaracaoParametros returns for these parameters goes first in
        ' CommandText, and the DELETE statement is appended after it with &=, so the declarations
        ' come before the statement.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the column order for both insert and update: the four key columns come first, then the
    ''' remaining columns in table order. Adding a column here adds it to both commands at once.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)
        cmd.Parameters.Append(Parameters.Empresa_Proc)
        cmd.Parameters.Append(Parameters.Num_Proc)
        cmd.Parameters.Append(Parameters.Obra_Proc)
        cmd.Parameters.Append(Parameters.NumParc_Proc)
        cmd.Parameters.Append(Parameters.DtVencParc_Proc)
        cmd.Parameters.Append(Parameters.DtPagParc_Proc)
        cmd.Parameters.Append(Parameters.ValorParc_Proc)
        cmd.Parameters.Append(Parameters.ProvParc_Proc)
        cmd.Parameters.Append(Parameters.ChqNome_Proc)
        cmd.Parameters.Append(Parameters.AcrescParc_Proc)
        cmd.Parameters.Append(Parameters.DescParc_Proc)
        cmd.Parameters.Append(Parameters.ObsPag_Proc)
        cmd.Parameters.Append(Parameters.ObsEntreg_Proc)
        cmd.Parameters.Append(Parameters.ObraFisc_Proc)
        cmd.Parameters.Append(Parameters.EndEntr_Proc)
        cmd.Parameters.Append(Parameters.EndPag_Proc)
        cmd.Parameters.Append(Parameters.HistLanc_Proc)
        cmd.Parameters.Append(Parameters.CategMovFin_Proc)
        cmd.Parameters.Append(Parameters.HistLancPago_Proc)
        cmd.Parameters.Append(Parameters.UsrConfDt_Proc)
        cmd.Parameters.Append(Parameters.UsrConfVl_Proc)
        cmd.Parameters.Append(Parameters.UsrConfQdade_Proc)
        cmd.Parameters.Append(Parameters.Banco_Proc)
        cmd.Parameters.Append(Parameters.Conta_Proc)
        cmd.Parameters.Append(Parameters.TipoChq_Proc)
        cmd.Parameters.Append(Parameters.EspecieDoc_proc)
        cmd.Parameters.Append(Parameters.FormaPgto_proc)
        cmd.Parameters.Append(Parameters.TipoPgto_proc)
        cmd.Parameters.Append(Parameters.CodigoBarra_proc)
        cmd.Parameters.Append(Parameters.ConvenioConta_Proc)
        cmd.Parameters.Append(Parameters.CodPesNovoBeneficiario_proc)
        cmd.Parameters.Append(Parameters.PixCopiaCola_proc)
        cmd.Parameters.Append(Parameters.PixTxid_proc)
    End Sub

#End Region

#Region "Métodos Colunas/Pks/SPs"

    ''' <summary>
    ''' Names the four columns that identify one row.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_Proc", "NumParc_Proc", "Num_Proc", "Obra_Proc"}
    End Function

#End Region
#End Region

#Region "Iterator"

	Public Sub Item(ByVal Index As Integer)
		' An Index at or past RowCount moves RowCount - 1 times, which leaves the cursor on the
		' last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If

		' Reached only when Index < RowCount; a zero or negative index rewinds to the first row.
		' With RowCount 0 the first branch is taken instead, and its loop runs no times.
		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		' Rewinds first so the position does not depend on where the cursor was. For Index 3 the
		' loop calls MoveNext three times, leaving the cursor on the fourth row (zero-based row
		' 3).
		MyBase.Rewind()
		For i As Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub

#End Region

#Region "Joins Proxy"

	''' <summary>
	''' On first access the proxy is created and registered with the query through SetJoins. Later
	''' accesses return that same attached proxy without registering it again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#End Region

#Region "Validação"

	''' <summary>
	''' Runs the not-null checks; the bare Throw rethrows the same exception with its original stack
	''' trace, so callers see the ExceptionValoresInvalidos raised inside ValidaDadosNotNull.
	''' </summary>
	Private Sub ValidaDados(ByVal objParcProcIntegracaoInfo As ParcProcIntegracaoInfo)

		Try

			ValidaDadosNotNull(objParcProcIntegracaoInfo)

		Catch ex As System.Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_Proc As Short, ByVal NumParc_Proc As Short, ByVal Num_Proc As Integer, ByVal Obra_Proc As String)

	End Sub

	''' <summary>
	''' Collects the names of all missing required fields before throwing, so one exception reports
	''' every problem at once instead of stopping at the first.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objParcProcIntegracaoInfo As ParcProcIntegracaoInfo)

		Dim strColunas As String = ""

		Try

			If objParcProcIntegracaoInfo.Obra_Proc Is Nothing Then
				strColunas &= "Obra_Proc,"
			End If

			' A date equal to the value CDate gives for the midnight literal is treated as unset,
			' and the column is added to the list.
			If objParcProcIntegracaoInfo.DtVencParc_Proc = CDate("#12:00:00 AM#") Then
				strColunas &= "DtVencParc_Proc,"
			End If

			If objParcProcIntegracaoInfo.DtPagParc_Proc = CDate("#12:00:00 AM#") Then
				strColunas &= "DtPagParc_Proc,"
			End If

			If objParcProcIntegracaoInfo.ChqNome_Proc Is Nothing Then
				strColunas &= "ChqNome_Proc,"
			End If

			If objParcProcIntegracaoInfo.ObraFisc_Proc Is Nothing Then
				strColunas &= "ObraFisc_Proc,"
			End If

			If strColunas <> "" Then
				' strColunas is passed with its trailing comma. If Obra_Proc and ChqNome_Proc are
				' both Nothing, the list is "Obra_Proc,ChqNome_Proc,".
				Throw New ExceptionValoresInvalidos("", strColunas)
			End If

		Catch ex As System.Exception
			Throw
		End Try

	End Sub

#End Region

End Class
