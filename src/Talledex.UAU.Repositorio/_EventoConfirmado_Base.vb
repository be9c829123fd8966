' Maps one row of a confirmed-event table onto a data-access entity, exposing every column as text
' and building the ADO commands that write the row back. Each string property reads and writes
' through the base class's typed Get/Set helpers, and an empty string stands for a database NULL
' in both directions. Insert, update and delete all bind positional "?" parameters from the shared
' Parameters set, and CreateParameters fixes the order that the INSERT column list and its
' placeholders must follow. The Where, Aggregate and Joins helpers are created on first access and
' cached on the instance. The validation routines gather every missing required column into one
' message before throwing.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _EventoConfirmado
	Inherits SqlClientEntity

    ''' <summary>
    ''' The getter returns String.Empty when the column is NULL and otherwise converts the stored
    ''' value to text. The setter reverses this: an empty string clears the column to NULL, so a
    ''' text column can never hold a real empty string through this property.
    ''' </summary>
    Public Overridable Property s_VerProcEmissao_evtc() As String
		Get
			If IsColumnNull("VerProcEmissao_evtc") Then
				Return String.Empty
			Else
				' GetField receives both the field descriptor and the column name, and
				' GetStringAsString turns the result into text.
				Return GetStringAsString(GetField(Me.fields.VerProcEmissao_evtc, "VerProcEmissao_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("VerProcEmissao_evtc")
			Else
				Me.VerProcEmissao_evtc = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This column is integer-backed, so the text is parsed by SetIntegerAsString on write and
	''' formatted by GetIntegerAsString on read. A value such as "0" is stored as zero, while ""
	''' becomes NULL.
	''' </summary>
	Public Overridable Property s_CodResProc_evtc() As String
		Get
			If IsColumnNull("CodResProc_evtc") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(Me.fields.CodResProc_evtc, "CodResProc_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CodResProc_evtc")
			Else
				Me.CodResProc_evtc = SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is a DateTime column. The text form of the date comes from the base helpers
	''' GetDateTimeAsString and SetDateTimeAsString, not from this class.
	''' </summary>
	Public Overridable Property s_DtCadastro_evtc() As String
		Get
			If IsColumnNull("DtCadastro_evtc") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(Me.fields.DtCadastro_evtc, "DtCadastro_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DtCadastro_evtc")
			Else
				Me.DtCadastro_evtc = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtEntrega_evtc() As String
		Get
			If IsColumnNull("DtEntrega_evtc") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(Me.fields.DtEntrega_evtc, "DtEntrega_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DtEntrega_evtc")
			Else
				Me.DtEntrega_evtc = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtRetorno_evtc() As String
		Get
			If IsColumnNull("DtRetorno_evtc") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(Me.fields.DtRetorno_evtc, "DtRetorno_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DtRetorno_evtc")
			Else
				Me.DtRetorno_evtc = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This column is byte-backed. Text is converted through the Byte helpers, so only values that
	''' fit a Byte can be written.
	''' </summary>
	Public Overridable Property s_Retificacao_evtc() As String
		Get
			If IsColumnNull("Retificacao_evtc") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(Me.fields.Retificacao_evtc, "Retificacao_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("Retificacao_evtc")
			Else
				Me.Retificacao_evtc = SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_AcaoEvento_evtc() As String
		Get
			If IsColumnNull("AcaoEvento_evtc") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(Me.fields.AcaoEvento_evtc, "AcaoEvento_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("AcaoEvento_evtc")
			Else
				Me.AcaoEvento_evtc = SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdRegistro_evtc() As String
		Get
			If IsColumnNull("IdRegistro_evtc") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.IdRegistro_evtc, "IdRegistro_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("IdRegistro_evtc")
			Else
				Me.IdRegistro_evtc = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The whole event XML is held as one string column. Assigning "" clears the column to NULL
	''' rather than storing an empty document.
	''' </summary>
	Public Overridable Property s_XMLEvento_evtc() As String
		Get
			If IsColumnNull("XMLEvento_evtc") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.XMLEvento_evtc, "XMLEvento_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("XMLEvento_evtc")
			Else
				Me.XMLEvento_evtc = SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_evtc() As String
		Get
			If IsColumnNull("UsrAlt_evtc") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.UsrAlt_evtc, "UsrAlt_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("UsrAlt_evtc")
			Else
				Me.UsrAlt_evtc = SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodObr_evtc() As String
		Get
			If IsColumnNull("CodObr_evtc") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.CodObr_evtc, "CodObr_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CodObr_evtc")
			Else
				Me.CodObr_evtc = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This column is Long-backed, while the next one (CodEmpEvtcRetif) is Short-backed. Both are
	''' converted through helpers of the matching width.
	''' </summary>
	Public Overridable Property s_NumSeqEvtcRetif_evtc() As String
		Get
			If IsColumnNull("NumSeqEvtcRetif_evtc") Then
				Return String.Empty
			Else
				Return GetLongAsString(GetField(Me.fields.NumSeqEvtcRetif_evtc, "NumSeqEvtcRetif_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("NumSeqEvtcRetif_evtc")
			Else
				Me.NumSeqEvtcRetif_evtc = SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodEmpEvtcRetif_evtc() As String
		Get
			If IsColumnNull("CodEmpEvtcRetif_evtc") Then
				Return String.Empty
			Else
				Return GetShortAsString(GetField(Me.fields.CodEmpEvtcRetif_evtc, "CodEmpEvtcRetif_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CodEmpEvtcRetif_evtc")
			Else
				Me.CodEmpEvtcRetif_evtc = SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCapRH_evtc() As String
		Get
			If IsColumnNull("NumCapRH_evtc") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(Me.fields.NumCapRH_evtc, "NumCapRH_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("NumCapRH_evtc")
			Else
				Me.NumCapRH_evtc = SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFolha_evtc() As String
		Get
			If IsColumnNull("DataFolha_evtc") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(Me.fields.DataFolha_evtc, "DataFolha_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DataFolha_evtc")
			Else
				Me.DataFolha_evtc = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_VersaoLayout_evtc() As String
		Get
			If IsColumnNull("VersaoLayout_evtc") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.VersaoLayout_evtc, "VersaoLayout_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("VersaoLayout_evtc")
			Else
				Me.VersaoLayout_evtc = SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodResposta_evtc() As String
		Get
			If IsColumnNull("CodResposta_evtc") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(Me.fields.CodResposta_evtc, "CodResposta_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("CodResposta_evtc")
			Else
				Me.CodResposta_evtc = SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataInicio_evtc() As String
		Get
			If IsColumnNull("DataInicio_evtc") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(Me.fields.DataInicio_evtc, "DataInicio_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DataInicio_evtc")
			Else
				Me.DataInicio_evtc = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataTermino_evtc() As String
		Get
			If IsColumnNull("DataTermino_evtc") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(Me.fields.DataTermino_evtc, "DataTermino_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("DataTermino_evtc")
			Else
				Me.DataTermino_evtc = SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_AtInat_evtc() As String
		Get
			If IsColumnNull("AtInat_evtc") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(Me.fields.AtInat_evtc, "AtInat_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("AtInat_evtc")
			Else
				Me.AtInat_evtc = SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ReciboManual_evtc() As String
		Get
			If IsColumnNull("ReciboManual_evtc") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.ReciboManual_evtc, "ReciboManual_evtc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull("ReciboManual_evtc")
			Else
				Me.ReciboManual_evtc = SetStringAsString(value)
			End If
		End Set
	End Property


#Region "WhereClause"
    ''' <summary>
    ''' The clause is created once and the same instance is returned each time after that, so
    ''' conditions added through it stay attached to this entity.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' The aggregate clause is cached the same way as Where, one instance per entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

#End Region


    ''' <summary>
    ''' Builds the INSERT from the parameter collection itself, so the column list and the "?"
    ''' placeholders always line up with the bind order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim col As New System.Text.StringBuilder
        Dim val As New System.Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters
            col.Append("[")
            ' The column name is taken from the parameter name with "@" removed. For example,
            ' @CodEmp_evtc becomes [CodEmp_evtc].
            col.Append(p.Name.Replace("@", ""))
            col.Append("],")
            val.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. With two parameters this gives
        ' "[CodEmp_evtc],[NumSeq_evtc]" and "?,?". CreateParameters always appends 32 parameters,
        ' so neither builder is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, col.ToString(0, col.Length - 1), val.ToString(0, val.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Binds the same full parameter set as insert and leaves the statement text to GetSQLUpdate,
    ''' which receives those parameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Delete binds only the two key parameters, in the same order as GetPrimaryKeyFields.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim Parameters As New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The qualification with the class name selects the shared Parameters member rather than
        ' the local StringBuilder of the same name.
        cmd.Parameters.Append(_EventoConfirmado.Parameters.CodEmp_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.NumSeq_evtc)
        ' The parameter declarations produced by CriaDeclaracaoParametros become the start of the
        ' command text, and the DELETE statement is appended after them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' The append order here sets both the INSERT column order and the positional bind order. A new
    ''' column needs its parameter added here, or it is left out of insert and update entirely.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.CodEmp_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.NumSeq_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.NumLote_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.ChaveAcesso_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.CodTipo_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.Situacao_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.GrupoEvento_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.TipoEnvio_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.ReciboEntrega_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.TipoAmbiente_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.ProcEmissao_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.VerProcEmissao_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.CodResProc_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.DtCadastro_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.DtEntrega_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.DtRetorno_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.Retificacao_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.AcaoEvento_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.IdRegistro_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.XMLEvento_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.UsrAlt_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.CodObr_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.NumSeqEvtcRetif_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.CodEmpEvtcRetif_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.NumCapRH_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.DataFolha_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.VersaoLayout_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.CodResposta_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.DataInicio_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.DataTermino_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.AtInat_evtc)
        cmd.Parameters.Append(_EventoConfirmado.Parameters.ReciboManual_evtc)
    End Sub

    ''' <summary>
    ''' These are the same two columns, in the same order, that GetDeleteCommand binds.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodEmp_evtc", "NumSeq_evtc"}
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. Index
    ''' 3 rewinds and then calls MoveNext three times, landing on the fourth row. Index at or above
    ''' RowCount steps to the last row. Zero or a negative Index stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            ' The loop runs from 0 to RowCount - 2, which makes RowCount - 1 moves and lands on
            ' the last row. With 5 rows and Index 9, it moves 4 times to the fifth row. With no
            ' rows, any Index of zero or more takes this branch and only rewinds.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next i
            Exit Sub
        ElseIf Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If


        Me.Rewind()
        ' Index 2 rewinds and then makes two moves, landing on the third row.
        For i = 0 To Index - 1
            Me.MoveNext()
        Next i

    End Sub

    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only on first access. Later calls return
    ''' that same registered instance, so joins added through it reach the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' The only check run is the not-null check. The bare Throw re-raises that exception with its
    ''' original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEventoConfirmadoInfo As EventoConfirmadoInfo)
        Try
            Me.ValidaDadosNotNull(objEventoConfirmadoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodEmp_evtc As Int16, ByVal NumSeq_evtc As Int64)
    End Sub

    ''' <summary>
    ''' Collects the name of every missing required column before failing, so one exception reports
    ''' all of them at once.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEventoConfirmadoInfo As EventoConfirmadoInfo)

        Dim sNullColumns As String = ""

        Try
            ' The string fields count as missing only when they are Nothing, so an empty string
            ' passes this check.
            If objEventoConfirmadoInfo.ChaveAcesso_evtc Is Nothing = True Then
                sNullColumns += "ChaveAcesso_evtc,"
            End If
            If objEventoConfirmadoInfo.CodTipo_evtc Is Nothing = True Then
                sNullColumns += "CodTipo_evtc,"
            End If
            ' A Date cannot be Nothing, so this field is compared against a fixed midnight value
            ' instead. A date equal to that value is reported as missing.
            If objEventoConfirmadoInfo.DtCadastro_evtc = CDate("#12:00:00 AM#") Then
                sNullColumns += "DtCadastro_evtc,"
            End If
            If objEventoConfirmadoInfo.IdRegistro_evtc Is Nothing = True Then
                sNullColumns += "IdRegistro_evtc,"
            End If
            If objEventoConfirmadoInfo.UsrAlt_evtc Is Nothing = True Then
                sNullColumns += "UsrAlt_evtc,"
            End If
            ' Each name carries a trailing comma. For example, a missing CodTipo and UsrAlt give
            ' "CodTipo_evtc,UsrAlt_evtc,", which is passed as the second argument with an empty
            ' first argument.
            If sNullColumns <> "" Then
                Throw New ExceptionValoresInvalidos("", sNullColumns)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
