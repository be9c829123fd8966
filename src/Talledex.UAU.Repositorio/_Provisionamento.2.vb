' Exposes a payroll provision row through string-typed wrappers and builds the ADO commands that
' insert, update and delete it. Parameters are created once in a fixed order, and the insert,
' update and delete builders each rely on that order or on Num_Prov as the single key. The public
' AddNew, Insert, Alter and Delete overloads take a ProvisionamentoInfo object, check the required
' fields, and then hand off to the base entity. Where, Aggregate and Joins are each created on
' first access and the same instance is returned on every later call.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text

Partial Public MustInherit Class _Provisionamento
    Inherits SqlClientEntity

#If False Then
    ''' <summary>
    ''' This block sits under #If False, so the compiler never sees these declarations and they have
    ''' no effect on the build.
    ''' </summary>
    Private fields As MyFields
    Private _whereClause As WhereClause
    Private _aggregateClause As AggregateClause
#End If

    ''' <summary>
    ''' String view of ValorFGTSAcum_Prov. An empty string means a null column both ways: reading a
    ''' null column gives String.Empty, and assigning String.Empty nulls the column instead of
    ''' converting. Any other text goes through the Double conversion helpers.
    ''' </summary>
    Public Overridable Property s_ValorFGTSAcum_Prov() As String
        Get
            If IsColumnNull("ValorFGTSAcum_Prov") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorFGTSAcum_Prov, "ValorFGTSAcum_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValorFGTSAcum_Prov")
            Else
                ' Assigning through the typed property keeps a single write path for the column,
                ' whether the value comes from this string wrapper or from direct typed access.
                ValorFGTSAcum_Prov = SetDoubleAsString(value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Same null convention as the other s_ wrappers: a null column reads as String.Empty, and
    ''' String.Empty writes a null. Values are converted as Double.
    ''' </summary>
    Public Overridable Property s_ValorInssAcum_Prov() As String
        Get
            If IsColumnNull("ValorInssAcum_Prov") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorInssAcum_Prov, "ValorInssAcum_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValorInssAcum_Prov")
            Else
                ValorInssAcum_Prov = SetDoubleAsString(value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' The monthly FGTS amount uses the same empty-string and null mapping and the same Double
    ''' conversion as the accumulated amount above.
    ''' </summary>
    Public Overridable Property s_ValorFGTSMes_Prov() As String
        Get
            If IsColumnNull("ValorFGTSMes_Prov") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorFGTSMes_Prov, "ValorFGTSMes_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValorFGTSMes_Prov")
            Else
                ValorFGTSMes_Prov = SetDoubleAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_ValorInssMes_Prov() As String
        Get
            If IsColumnNull("ValorInssMes_Prov") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorInssMes_Prov, "ValorInssMes_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValorInssMes_Prov")
            Else
                ValorInssMes_Prov = SetDoubleAsString(value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' This wrapper only maps empty strings to null. The AddNew overload handles null for
    ''' ValorBaixaMes_Prov separately, by checking IsColumnNull on the info object.
    ''' </summary>
    Public Overridable Property s_ValorBaixaMes_Prov() As String
        Get
            If IsColumnNull("ValorBaixaMes_Prov") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorBaixaMes_Prov, "ValorBaixaMes_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValorBaixaMes_Prov")
            Else
                ValorBaixaMes_Prov = SetDoubleAsString(value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Unlike its neighbours, this column goes through the Byte helpers, so non-empty text must fit
    ''' the Byte conversion that SetByteAsString performs.
    ''' </summary>
    Public Overridable Property s_BaseRemuneracao_Prov() As String
        Get
            If IsColumnNull("BaseRemuneracao_Prov") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.BaseRemuneracao_Prov, "BaseRemuneracao_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("BaseRemuneracao_Prov")
            Else
                BaseRemuneracao_Prov = SetByteAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_ValorVerbasFixas_Prov() As String
        Get
            If IsColumnNull("ValorVerbasFixas_Prov") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorVerbasFixas_Prov, "ValorVerbasFixas_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValorVerbasFixas_Prov")
            Else
                ValorVerbasFixas_Prov = SetDoubleAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_ValorMedias_Prov() As String
        Get
            If IsColumnNull("ValorMedias_Prov") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorMedias_Prov, "ValorMedias_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValorMedias_Prov")
            Else
                ValorMedias_Prov = SetDoubleAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_ValorSalario_Prov() As String
        Get
            If IsColumnNull("ValorSalario_Prov") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorSalario_Prov, "ValorSalario_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValorSalario_Prov")
            Else
                ValorSalario_Prov = SetDoubleAsString(value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Text is converted with the DateTime helpers, so a non-empty value has to be a string that
    ''' SetDateTimeAsString accepts. Empty text nulls the column instead of storing a default date.
    ''' </summary>
    Public Overridable Property s_DataCad_Prov() As String
        Get
            If IsColumnNull("DataCad_Prov") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataCad_Prov, "DataCad_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("DataCad_Prov")
            Else
                DataCad_Prov = SetDateTimeAsString(value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Plain string column. The only special case is that an empty string becomes a null column, so
    ''' an empty user name cannot be stored through this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_Prov() As String
        Get
            If IsColumnNull("UsrCad_Prov") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UsrCad_Prov, "UsrCad_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("UsrCad_Prov")
            Else
                UsrCad_Prov = SetStringAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_ValorCalculo_Prov() As String
        Get
            If IsColumnNull("ValorCalculo_Prov") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorCalculo_Prov, "ValorCalculo_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValorCalculo_Prov")
            Else
                ValorCalculo_Prov = SetDoubleAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_ValorCalculoTerco_Prov() As String
        Get
            If IsColumnNull("ValorCalculoTerco_Prov") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorCalculoTerco_Prov, "ValorCalculoTerco_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValorCalculoTerco_Prov")
            Else
                ValorCalculoTerco_Prov = SetDoubleAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_ValorCalculoDobro_Prov() As String
        Get
            If IsColumnNull("ValorCalculoDobro_Prov") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorCalculoDobro_Prov, "ValorCalculoDobro_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValorCalculoDobro_Prov")
            Else
                ValorCalculoDobro_Prov = SetDoubleAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_ValorCalculoDobroTerco_Prov() As String
        Get
            If IsColumnNull("ValorCalculoDobroTerco_Prov") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorCalculoDobroTerco_Prov, "ValorCalculoDobroTerco_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValorCalculoDobroTerco_Prov")
            Else
                ValorCalculoDobroTerco_Prov = SetDoubleAsString(value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' The identity key is exposed as text through the Long helpers. Setting it by hand changes the
    ''' key value held in the row, and that row value is what the delete command filters on.
    ''' </summary>
    Public Overridable Property s_Num_Prov() As String
        Get
            If IsColumnNull("Num_Prov") Then
                Return String.Empty
            Else
                Return GetLongAsString(GetField(fields.Num_Prov, "Num_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("Num_Prov")
            Else
                Num_Prov = SetLongAsString(value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Uses the Short helpers. The AddNew overload copies this column only when the info object's
    ''' column is not null, and otherwise nulls it here.
    ''' </summary>
    Public Overridable Property s_EmpresaProc_Prov() As String
        Get
            If IsColumnNull("EmpresaProc_Prov") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.EmpresaProc_Prov, "EmpresaProc_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("EmpresaProc_Prov")
            Else
                EmpresaProc_Prov = SetShortAsString(value)
            End If
        End Set

    End Property

    Public Overridable Property s_ObraProc_Prov() As String
        Get
            If IsColumnNull("ObraProc_Prov") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.ObraProc_Prov, "ObraProc_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ObraProc_Prov")
            Else
                ObraProc_Prov = SetStringAsString(value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Uses the Short helpers, like EmpresaProc_Prov, with the same rule that empty text becomes
    ''' null.
    ''' </summary>
    Public Overridable Property s_QtdeAvosUmTerco_Prov() As String
        Get
            If IsColumnNull("QtdeAvosUmTerco_Prov") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.QtdeAvosUmTerco_Prov, "QtdeAvosUmTerco_Prov"))
            End If
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("QtdeAvosUmTerco_Prov")
            Else
                QtdeAvosUmTerco_Prov = SetShortAsString(value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Created lazily and bound to this entity. Every later access returns the same WhereClause, so
    ''' conditions added through separate calls all build up on one object.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy, single-instance pattern as Where: the AggregateClause is built on first use with
    ''' this entity as owner and then reused.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a parameterized INSERT. The column list and the ? placeholders come from the
    ''' parameter collection in CreateParameters order, skipping Num_Prov. A trailing SELECT sends
    ''' SCOPE_IDENTITY() back into Num_Prov as an output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()

        Dim sql As New StringBuilder
        Dim sqlParamNames As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Num_Prov is appended last in CreateParameters. The positional ? markers are bound in
        ' collection order, so the final ? after SCOPE_IDENTITY lines up with Num_Prov only while
        ' it stays the last parameter.
        Me.CreateParameters(cmd)

        ' With the 31 parameters from CreateParameters, this loop writes 30 bracketed column names
        ' and 30 "?," markers, because Num_Prov is left out of the VALUES list.
        For Each Parameter As UAUADODB.Parameter In CType(cmd, _Command).Parameters

            If Parameter.Name <> Parameters.Num_Prov.Name Then
                sql.Append("[")
                sql.Append(Parameter.Name.Replace("@", ""))
                sql.Append("],")
                sqlParamNames.Append("?,")
            End If

        Next

        Dim prm As UAUADODB.Parameter = New ParameterClass()
        ' Marking the key parameter as output lets the identity value from the SELECT flow back
        ' through the same parameter object after execution.
        cmd.Parameters.Item(Parameters.Num_Prov.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from each builder. For example
        ' "[Empresa_Prov],[Obra_Prov]," becomes "[Empresa_Prov],[Obra_Prov]".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, _
            sql.ToString(0, sql.Length - 1), _
            sqlParamNames.ToString(0, sqlParamNames.Length - 1), _
            "?")
        Return cmd

    End Function


    ''' <summary>
    ''' Sends the full parameter list, including Num_Prov, to the inherited GetSQLUpdate, which
    ''' produces the UPDATE text from it.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(CType(cmd, _Command).Parameters)

        Return cmd

    End Function


    ''' <summary>
    ''' The delete command carries only the Num_Prov parameter. Its text is the declaration produced
    ''' by CriaDeclaracaoParametros from that parameter, followed by a DELETE whose WHERE clause
    ''' comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sql As New StringBuilder
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CType(cmd, _Command).Parameters.Append(Parameters.Num_Prov)
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        CType(cmd, _Command).CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Appends the shared parameter objects in a fixed order. The insert builder depends on this
    ''' order: its column list follows it, and Num_Prov must remain last so that it binds to the
    ''' identity placeholder.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		        CType(cmd, _Command).Parameters.Append(Parameters.Empresa_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.Obra_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.NumCapRH_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.DataFolha_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.Tipo_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.QtdeAvos_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ValorRemuneracao_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ProvisaoRemuneracaoMes_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ProvisaoRemuneracaoAcum_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.CAPRemuneracao_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.CAPFGTS_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.CAPINSS_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ValorFGTSAcum_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ValorInssAcum_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ValorFGTSMes_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ValorInssMes_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ValorBaixaMes_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.BaseRemuneracao_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ValorVerbasFixas_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ValorMedias_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ValorSalario_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.DataCad_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.UsrCad_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ValorCalculo_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ValorCalculoTerco_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ValorCalculoDobro_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ValorCalculoDobroTerco_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.EmpresaProc_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.ObraProc_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.QtdeAvosUmTerco_Prov)
		        CType(cmd, _Command).Parameters.Append(Parameters.Num_Prov)
    End Sub

    ''' <summary>
    ''' Num_Prov is the only key column. The delete command's single parameter and the Delete
    ''' overload that fills only Num_Prov both rely on this.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_Prov"}
    End Function

	''' <summary>
    ''' Retrieve the Identity key value of the row inserted in the last call to Insert().
    ''' </summary>
    ''' <returns>Name of the AutoIncrement field.</returns>
    Protected Overrides Function GetIdentityField() As String
        ' The identity column is the same column as the primary key, which is why the insert
        ' leaves it out and reads it back instead.
        Return "Num_Prov"
    End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Index 3
	''' means Rewind plus three MoveNext calls, landing on the fourth row. A negative or zero Index
	''' stays on the first row. An Index at or above RowCount steps RowCount - 1 times, the same as
	''' Index = RowCount.
	''' </summary>
	Public Sub Item(ByVal Index As Int32)

		Dim Count As Int32
		' With RowCount = 0, any Index of 0 or more takes this branch: Rewind runs and the loop "0
		' To -2" does not execute.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For Count = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		Else
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				' The loop runs Index times. For Index = 2 it calls MoveNext twice after Rewind.
				For Count = 0 To Index - 1
					Me.MoveNext()
				Next
			End If
		End If

	End Sub

    #Region " Joins "
    ''' <summary>
    ''' On first access a JoinsProxy is created and registered once with Query.SetJoins. Later
    ''' accesses return that same proxy, so joins added through it stay attached to the query.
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

#If False Then
    Private _joins As JoinsProxy
#End If
    #End Region	

#Region " Validação na camada de Negócio "

        ''' <summary>
        ''' Entry point for insert and update checks. At present it only runs the required-field
        ''' check, and any failure propagates to the caller unchanged.
        ''' </summary>
        Private Sub ValidaDados(ByVal objProvisionamentoInfo As ProvisionamentoInfo)
            Try
                ValidaDadosNotNull(objProvisionamentoInfo)
            Catch ex As Exception
                Throw 'Error context is preserved here
            End Try
        End Sub
        Private Sub ValidaDELETE(ByVal Num_Prov As Long)
        End Sub

    ''' <summary>
    ''' Collects the names of every missing required field before failing, so a single exception
    ''' reports all of them. If Obra_Prov and UsrCad_Prov are both Nothing, the message is
    ''' "Obra_Prov,UsrCad_Prov," with the trailing comma kept.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProvisionamentoInfo As ProvisionamentoInfo)

        Dim sMsg As String = ""
        Try
	    ' Reference-typed fields count as missing when they are Nothing. An empty string is not
	    ' caught here.
	    If objProvisionamentoInfo.Obra_Prov Is Nothing  Then
		sMsg &= "Obra_Prov,"
	    End If

	    ' Date fields cannot be Nothing, so a date counts as missing when it equals the value
	    ' produced by this CDate call.
	    If objProvisionamentoInfo.DataFolha_Prov = CDate("#12:00:00 AM#") Then
		sMsg &= "DataFolha_Prov,"
	    End If

	    If objProvisionamentoInfo.CAPRemuneracao_Prov Is Nothing  Then
		sMsg &= "CAPRemuneracao_Prov,"
	    End If

	    If objProvisionamentoInfo.CAPFGTS_Prov Is Nothing  Then
		sMsg &= "CAPFGTS_Prov,"
	    End If

	    If objProvisionamentoInfo.CAPINSS_Prov Is Nothing  Then
		sMsg &= "CAPINSS_Prov,"
	    End If

	    If objProvisionamentoInfo.DataCad_Prov = CDate("#12:00:00 AM#") Then
		sMsg &= "DataCad_Prov,"
	    End If

	    If objProvisionamentoInfo.UsrCad_Prov Is Nothing  Then
		sMsg &= "UsrCad_Prov,"
	    End If

            ' The exception is raised only after all checks have run. An empty sMsg means every
            ' required field passed.
            If sMsg <> "" Then
                Throw New ExceptionValoresInvalidos("", sMsg)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

        ''' <summary>
        ''' Validates first, so invalid input never touches the row set. When rows are loaded, it
        ''' looks up the key from the info object and appends a new row only if the lookup ends at
        ''' EOF. Otherwise the matching row found by the lookup is overwritten in place. With no
        ''' rows loaded, a new row is always appended.
        ''' </summary>
        Public Overloads Sub AddNew(ByVal objProvisionamentoInfo As ProvisionamentoInfo)
            Try
                ValidaDados(objProvisionamentoInfo)

                If Me.RowCount <> 0 Then
                    MyBase.FindByPrimaryKey(objProvisionamentoInfo)
                    If DefaultView.EOF Then
                        MyBase.AddNew()
                    End If
                Else
                    MyBase.AddNew()
                End If

			    ' Every column except Num_Prov is copied, so the key of a newly appended row comes
			    ' from the database identity on insert and is not taken from the info object.
			    Me.Empresa_Prov = objProvisionamentoInfo.Empresa_Prov
			    Me.Obra_Prov = objProvisionamentoInfo.Obra_Prov
			    Me.NumCapRH_Prov = objProvisionamentoInfo.NumCapRH_Prov
			    Me.DataFolha_Prov = objProvisionamentoInfo.DataFolha_Prov
			    Me.Tipo_Prov = objProvisionamentoInfo.Tipo_Prov
			    Me.QtdeAvos_Prov = objProvisionamentoInfo.QtdeAvos_Prov
			    Me.ValorRemuneracao_Prov = objProvisionamentoInfo.ValorRemuneracao_Prov
			    Me.ProvisaoRemuneracaoMes_Prov = objProvisionamentoInfo.ProvisaoRemuneracaoMes_Prov
			    Me.ProvisaoRemuneracaoAcum_Prov = objProvisionamentoInfo.ProvisaoRemuneracaoAcum_Prov
			    Me.CAPRemuneracao_Prov = objProvisionamentoInfo.CAPRemuneracao_Prov
			    Me.CAPFGTS_Prov = objProvisionamentoInfo.CAPFGTS_Prov
			    Me.CAPINSS_Prov = objProvisionamentoInfo.CAPINSS_Prov
			    Me.ValorFGTSAcum_Prov = objProvisionamentoInfo.ValorFGTSAcum_Prov
			    Me.ValorInssAcum_Prov = objProvisionamentoInfo.ValorInssAcum_Prov
			    Me.ValorFGTSMes_Prov = objProvisionamentoInfo.ValorFGTSMes_Prov
			    Me.ValorInssMes_Prov = objProvisionamentoInfo.ValorInssMes_Prov
			    ' ValorBaixaMes_Prov, EmpresaProc_Prov and ObraProc_Prov are copied with their
			    ' null state: a null column in the info object becomes a null column here instead
			    ' of a converted value.
			    If objProvisionamentoInfo.IsColumnNull(objProvisionamentoInfo.ColumnNames.ValorBaixaMes_Prov) Then
					Me.SetColumnNull(objProvisionamentoInfo.ColumnNames.ValorBaixaMes_Prov)
			    Else
				    Me.ValorBaixaMes_Prov = objProvisionamentoInfo.ValorBaixaMes_Prov
			    End If
			    Me.BaseRemuneracao_Prov = objProvisionamentoInfo.BaseRemuneracao_Prov
			    Me.ValorVerbasFixas_Prov = objProvisionamentoInfo.ValorVerbasFixas_Prov
			    Me.ValorMedias_Prov = objProvisionamentoInfo.ValorMedias_Prov
			    Me.ValorSalario_Prov = objProvisionamentoInfo.ValorSalario_Prov
			    Me.DataCad_Prov = objProvisionamentoInfo.DataCad_Prov
			    Me.UsrCad_Prov = objProvisionamentoInfo.UsrCad_Prov
			    Me.ValorCalculo_Prov = objProvisionamentoInfo.ValorCalculo_Prov
			    Me.ValorCalculoTerco_Prov = objProvisionamentoInfo.ValorCalculoTerco_Prov
			    Me.ValorCalculoDobro_Prov = objProvisionamentoInfo.ValorCalculoDobro_Prov
			    Me.ValorCalculoDobroTerco_Prov = objProvisionamentoInfo.ValorCalculoDobroTerco_Prov
			    If objProvisionamentoInfo.IsColumnNull(objProvisionamentoInfo.ColumnNames.EmpresaProc_Prov) Then
					Me.SetColumnNull(objProvisionamentoInfo.ColumnNames.EmpresaProc_Prov)
			    Else
				    Me.EmpresaProc_Prov = objProvisionamentoInfo.EmpresaProc_Prov
			    End If
			    If objProvisionamentoInfo.IsColumnNull(objProvisionamentoInfo.ColumnNames.ObraProc_Prov) Then
					Me.SetColumnNull(objProvisionamentoInfo.ColumnNames.ObraProc_Prov)
			    Else
				    Me.ObraProc_Prov = objProvisionamentoInfo.ObraProc_Prov
			    End If
			    Me.QtdeAvosUmTerco_Prov = objProvisionamentoInfo.QtdeAvosUmTerco_Prov

            Catch ex As Exception
                Throw 'Error context is preserved here
            End Try
        End Sub
        ''' <summary>
        ''' Returns the Num_Prov held by the info object after the base insert, converted with CInt.
        ''' A value outside the Int32 range makes CInt raise an OverflowException.
        ''' </summary>
        Public Overloads Function Insert(ByVal objProvisionamentoInfo As ProvisionamentoInfo) As Int32
            Try
                ValidaDados(objProvisionamentoInfo)
                MyBase.Insert(objProvisionamentoInfo)
				Return CInt(objProvisionamentoInfo.Num_Prov)

            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Runs the same required-field validation as Insert before passing the info object to the
        ''' base Alter.
        ''' </summary>
        Public Overloads Sub Alter(ByVal objProvisionamentoInfo As ProvisionamentoInfo)
            Try
                ValidaDados(objProvisionamentoInfo)
                MyBase.Alter(objProvisionamentoInfo)

            Catch ex As Exception
                Throw 'Error context is preserved here
            End Try
        End Sub
        ''' <summary>
        ''' Builds a ProvisionamentoInfo in which only Num_Prov is set and passes it to the Delete
        ''' overload that takes an info object. That is enough because Num_Prov is the sole primary
        ''' key column.
        ''' </summary>
        Public Overloads Sub Delete(ByVal Num_Prov As Long)
            Try
                ValidaDELETE(Num_Prov)
                Dim objProvisionamentoInfo As New ProvisionamentoInfo()
                objProvisionamentoInfo.Num_Prov = Num_Prov
                Me.Delete(objProvisionamentoInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

End Class
