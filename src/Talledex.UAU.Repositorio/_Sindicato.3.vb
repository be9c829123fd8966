' Maps one table's rows to parameterized ADO commands and to a SindicatoInfo transfer object, in
' both directions. The nested Parameters class builds one ADODB parameter per column, and
' CreateParameters appends them in a fixed order. GetInsertCommand and GetUpdateCommand turn that
' order into SQL, while GetDeleteCommand binds only the key. AddNew copies an info object into the
' current row and GetInfoData copies the current row back out. Insert and Alter check the required
' fields before handing off to the base class. Delete removes the row through the base class and
' then also drops it from the in-memory view, keeping the caller's position and filter.
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data.SqlClient
Imports UAUADODB
Partial Public MustInherit Class _Sindicato
	Inherits SqlClientEntity
	

#Region ". Parameters ."

#Region ". Columns "

	<ComVisible(False)>Partial Public Class Parameters 
    
		''' <summary>
		''' Each property calls CriaADODBAParameter on every read rather than caching a value. The
		''' name after the @ must equal the table column, because GetInsertCommand strips the @ to
		''' build its column list. Fixed-size types pass a size of 0, and only the VarChar columns
		''' carry a length (15 here, 8 for UsrCad_Sind).
		''' </summary>
		Public Shared ReadOnly Property CodPes_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@CodPes_Sind", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodigoSind_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@CodigoSind_Sind", SqlDbType.VarChar, 15)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumMeses_Sin As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@NumMeses_Sin", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumMesesMaior_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@NumMesesMaior_Sind", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property PorcValeTrans_Sind As Parameter
			Get
				' This and the other percentage parameters pass an ADO DataTypeEnum plus two
				' numbers (18 and 6 here, 8 and 5 for PorcAssist_Sind) instead of a SqlDbType.
				' They therefore go through a different CriaADODBAParameter overload than the
				' other columns.
				Return UAUADODBUtil.CriaADODBAParameter( "@PorcValeTrans_Sind", DataTypeEnum.adDouble, 18 , 6)
			End Get
		End Property
	
		Public Shared ReadOnly Property MaiorRemun_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@MaiorRemun_Sind", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property UsrCad_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@UsrCad_Sind", SqlDbType.VarChar, 8)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataCad_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@DataCad_Sind", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Anexos_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@Anexos_Sind", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property PorcAssist_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@PorcAssist_Sind", DataTypeEnum.adDouble, 8 , 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property TodosMesesFer_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@TodosMesesFer_Sind", SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CalcSobreAqFer_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@CalcSobreAqFer_Sind", SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property AbonoAssid_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@AbonoAssid_Sind", SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property MaiorRemHoraExt_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@MaiorRemHoraExt_Sind", SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property PorcFatorDSR_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@PorcFatorDSR_Sind", DataTypeEnum.adDouble, 18 , 6)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataDissidio_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@DataDissidio_Sind", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Tarefa_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@Tarefa_Sind", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property AssidHoraExt_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@AssidHoraExt_Sind", SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property PericulHoraExt_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@PericulHoraExt_Sind", SqlDbType.Bit, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property InsalubHoraExt_Sind As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@InsalubHoraExt_Sind", SqlDbType.Bit, 0)
			End Get
		End Property
	
    End Class
#End Region

#End Region


	Protected Overrides Function GetInsertCommand() As Command
		
		Dim cmd As New Command
		Dim columnsName As New StringBuilder
		Dim columnsValues As New StringBuilder
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		Dim p As Parameter
		For Each p In cmd.Parameters
			columnsName.Append("[")
			columnsName.Append(p.Name.Replace("@",""))
			columnsName.Append("],")
			
			columnsValues.Append("?,")
		Next
		
        ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
        ' appends parameters, so neither builder is empty here and the length is never negative.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnsName.ToString(0, columnsName.Length - 1), columnsValues.ToString(0, columnsValues.Length - 1))

		Return cmd
			
	End Function

	''' <summary>
	''' Uses the same full parameter set as the insert, including the key CodPes_Sind. The SQL text
	''' itself comes from GetSQLUpdate, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim cmd As New Command
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
		Return cmd
		
	End Function

	''' <summary>
	''' Binds only the primary key parameter. The command text starts with whatever
	''' CriaDeclaracaoParametros returns for that parameter, and the DELETE statement is appended
	''' after it with +=. This differs from the insert, which uses bare ? placeholders.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		
		Dim cmd As New Command
		
		cmd.CommandType = CommandTypeEnum.adCmdText
        
        cmd.Parameters.Append(Parameters.CodPes_Sind)
		
		cmd.CommandText =  UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' The order of these Append calls fixes the column order of the INSERT and the binding order
	''' of its ? placeholders. Adding a column means adding a Parameters property and an Append
	''' here.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		
		cmd.Parameters.Append(Parameters.CodPes_Sind)
		cmd.Parameters.Append(Parameters.CodigoSind_Sind)
		cmd.Parameters.Append(Parameters.NumMeses_Sin)
		cmd.Parameters.Append(Parameters.NumMesesMaior_Sind)
		cmd.Parameters.Append(Parameters.PorcValeTrans_Sind)
		cmd.Parameters.Append(Parameters.MaiorRemun_Sind)
		cmd.Parameters.Append(Parameters.UsrCad_Sind)
		cmd.Parameters.Append(Parameters.DataCad_Sind)
		cmd.Parameters.Append(Parameters.Anexos_Sind)
		cmd.Parameters.Append(Parameters.PorcAssist_Sind)
		cmd.Parameters.Append(Parameters.TodosMesesFer_Sind)
		cmd.Parameters.Append(Parameters.CalcSobreAqFer_Sind)
		cmd.Parameters.Append(Parameters.AbonoAssid_Sind)
		cmd.Parameters.Append(Parameters.MaiorRemHoraExt_Sind)
		cmd.Parameters.Append(Parameters.PorcFatorDSR_Sind)
		cmd.Parameters.Append(Parameters.DataDissidio_Sind)
		cmd.Parameters.Append(Parameters.Tarefa_Sind)
		cmd.Parameters.Append(Parameters.AssidHoraExt_Sind)
		cmd.Parameters.Append(Parameters.PericulHoraExt_Sind)
		cmd.Parameters.Append(Parameters.InsalubHoraExt_Sind)
		cmd.Parameters.Append(Parameters.PorcReducaoValeTrans_Sind)
		cmd.Parameters.Append(Parameters.TempoCompletado_Sind)
		cmd.Parameters.Append(Parameters.QtdeAnoAvisoPrevio_Sind)
		cmd.Parameters.Append(Parameters.QtdeHorasDia_Sind)
		cmd.Parameters.Append(Parameters.QtdeHorasMensal_Sind)
		cmd.Parameters.Append(Parameters.UsrAlt_Sind)
		cmd.Parameters.Append(Parameters.DataAlt_Sind)
		cmd.Parameters.Append(Parameters.AvisoPrevioNovo_Sind)
		cmd.Parameters.Append(Parameters.AvisoPrevioDia_Sind)
		cmd.Parameters.Append(Parameters.AvisoPrevioIndeniz_Sind)
		cmd.Parameters.Append(Parameters.AvisoPrevioCompoeInd_Sind)
		cmd.Parameters.Append(Parameters.FeriasConvencao_Sind)
		cmd.Parameters.Append(Parameters.FolhaLicenca_Sind)
		cmd.Parameters.Append(Parameters.ParametroQtde_Sind)
		cmd.Parameters.Append(Parameters.TrctPortaria_Sind)
		cmd.Parameters.Append(Parameters.MediaHoraExtraQtde_Sind)
		cmd.Parameters.Append(Parameters.MediasAvisoPrevioSeparado_Sind)
		cmd.Parameters.Append(Parameters.QtdeMesesAvisoPrevio_Sind)
		cmd.Parameters.Append(Parameters.TarefaBaseHoraExtra_Sind)
		cmd.Parameters.Append(Parameters.AvisoIndenizIntegralAcordo_Sind)
		cmd.Parameters.Append(Parameters.RemuneracaoUmTercoFer_Sind)
		
	End Sub
	
	''' <summary>
	''' The key is the single column CodPes_Sind, the same one GetDeleteCommand binds and AddNew and
	''' Delete search by.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		Return New String() {"CodPes_Sind"}
		
	End Function

	
	''' <summary>
	''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. An Index
	''' of 0 or less lands on the first row. An Index of RowCount or more steps RowCount - 1 times
	''' and ends on the last row. Any other value lands on zero-based row Index, so Index 2 makes
	''' two MoveNext calls and stops on the third row.
	''' </summary>
	Public Sub Item(Index As Integer)
		Dim Counter As Integer
		
		If Index >= Me.RowCount Then
			Me.Rewind()
			' Stepping from 0 to RowCount - 2 makes RowCount - 1 moves after Rewind, which ends on
			' the last row. With RowCount 1 or 0 the loop body never runs, so the cursor stays
			' where Rewind left it.
			For Counter=0 To Me.RowCount-2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For Counter=0 To Index-1
				Me.MoveNext()
			Next			
		End If
				
	End Sub
	
	''' <summary>
	''' On first access this creates the JoinsProxy and registers it with Query through SetJoins.
	''' Later reads return that same instance, so SetJoins runs only once per object.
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
	
	
#Region ". Métodos Public Add, Update, Delete ."
   
    ''' <summary>
    ''' Valida os dados passados na camada de classe.
    ''' Caso seja inválido uma exceção é disparada.
    ''' </summary>
    Private Sub ValidaDados(objSindicatoInfo As SindicatoInfo)

        ' Validation currently means only the required-field check. The Catch with a bare Throw
        ' rethrows the same exception, so callers see exactly what ValidaDadosNotNull raised.
        Try
            ValidaDadosNotNull(objSindicatoInfo)
        Catch
            Throw
        End Try
    End Sub


    Private Sub ValidaDELETE(CodPes_Sind As Int32)

    End Sub

    ''' <summary>
    ''' Valida se os campos que não podem ser nulos estão nulos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objSindicatoInfo As SindicatoInfo)

        ' Collects the names of every failing required column, not just the first, so one
        ' exception reports them all. The three checked columns are UsrCad_Sind, DataCad_Sind and
        ' UsrAlt_Sind. For example, with both user fields Nothing the list becomes
        ' "UsrCad_Sind,UsrAlt_Sind," including the trailing comma.
        Dim ColunasNull As String = ""
        Try
            If objSindicatoInfo.UsrCad_Sind Is Nothing Then
                ColunasNull += "UsrCad_Sind,"
            End If

            If objSindicatoInfo.DataCad_Sind = "#12:00:00 AM#" Then
                ColunasNull += "DataCad_Sind,"
            End If

            If objSindicatoInfo.UsrAlt_Sind Is Nothing Then
                ColunasNull += "UsrAlt_Sind,"
            End If
            ' The exception is thrown only when at least one column name was collected.
            If Not ColunasNull = "" Then
                Throw New ExceptionValoresInvalidos("", ColunasNull)
            End If
        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Picks the row to fill before copying any values. When rows are loaded, it searches by the
    ''' info's key, and a match leaves the cursor on that row so the assignments below overwrite it.
    ''' Only EOF, meaning no match, appends a new row. With no rows loaded it always appends.
    ''' </summary>
    Public Overloads Sub AddNew(objSindicatoInfo As SindicatoInfo)
        Try
            ValidaDados(objSindicatoInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objSindicatoInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Columns guarded by IsColumnNull are nullable: a null in the info becomes
            ' SetColumnNull on the row, otherwise the value is copied. Columns assigned without a
            ' guard, like this key, are copied as whatever the info holds.
            Me.CodPes_Sind = objSindicatoInfo.CodPes_Sind

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.CodigoSind_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.CodigoSind_Sind)
            Else
                Me.CodigoSind_Sind = objSindicatoInfo.CodigoSind_Sind
            End If

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.NumMeses_Sin) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.NumMeses_Sin)
            Else
                Me.NumMeses_Sin = objSindicatoInfo.NumMeses_Sin
            End If

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.NumMesesMaior_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.NumMesesMaior_Sind)
            Else
                Me.NumMesesMaior_Sind = objSindicatoInfo.NumMesesMaior_Sind
            End If

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.PorcValeTrans_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.PorcValeTrans_Sind)
            Else
                Me.PorcValeTrans_Sind = objSindicatoInfo.PorcValeTrans_Sind
            End If

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.MaiorRemun_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.MaiorRemun_Sind)
            Else
                Me.MaiorRemun_Sind = objSindicatoInfo.MaiorRemun_Sind
            End If

            ' UsrCad_Sind and DataCad_Sind are copied without a null guard because ValidaDados,
            ' called first, rejects an info object missing them.
            Me.UsrCad_Sind = objSindicatoInfo.UsrCad_Sind

            Me.DataCad_Sind = objSindicatoInfo.DataCad_Sind

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.Anexos_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.Anexos_Sind)
            Else
                Me.Anexos_Sind = objSindicatoInfo.Anexos_Sind
            End If

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.PorcAssist_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.PorcAssist_Sind)
            Else
                Me.PorcAssist_Sind = objSindicatoInfo.PorcAssist_Sind
            End If

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.TodosMesesFer_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.TodosMesesFer_Sind)
            Else
                Me.TodosMesesFer_Sind = objSindicatoInfo.TodosMesesFer_Sind
            End If

            ' These flag and factor columns have no null guard, so the info's current value is
            ' always written, even one it was never explicitly given.
            Me.CalcSobreAqFer_Sind = objSindicatoInfo.CalcSobreAqFer_Sind

            Me.AbonoAssid_Sind = objSindicatoInfo.AbonoAssid_Sind

            Me.MaiorRemHoraExt_Sind = objSindicatoInfo.MaiorRemHoraExt_Sind

            Me.PorcFatorDSR_Sind = objSindicatoInfo.PorcFatorDSR_Sind

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.DataDissidio_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.DataDissidio_Sind)
            Else
                Me.DataDissidio_Sind = objSindicatoInfo.DataDissidio_Sind
            End If

            Me.Tarefa_Sind = objSindicatoInfo.Tarefa_Sind

            Me.AssidHoraExt_Sind = objSindicatoInfo.AssidHoraExt_Sind

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.PericulHoraExt_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.PericulHoraExt_Sind)
            Else
                Me.PericulHoraExt_Sind = objSindicatoInfo.PericulHoraExt_Sind
            End If

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.InsalubHoraExt_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.InsalubHoraExt_Sind)
            Else
                Me.InsalubHoraExt_Sind = objSindicatoInfo.InsalubHoraExt_Sind
            End If

            Me.PorcReducaoValeTrans_Sind = objSindicatoInfo.PorcReducaoValeTrans_Sind

            Me.TempoCompletado_Sind = objSindicatoInfo.TempoCompletado_Sind

            Me.QtdeAnoAvisoPrevio_Sind = objSindicatoInfo.QtdeAnoAvisoPrevio_Sind

            Me.QtdeHorasDia_Sind = objSindicatoInfo.QtdeHorasDia_Sind

            Me.QtdeHorasMensal_Sind = objSindicatoInfo.QtdeHorasMensal_Sind

            ' UsrAlt_Sind is also required by ValidaDadosNotNull, so it reaches this point
            ' non-null and is copied directly.
            Me.UsrAlt_Sind = objSindicatoInfo.UsrAlt_Sind

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.DataAlt_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.DataAlt_Sind)
            Else
                Me.DataAlt_Sind = objSindicatoInfo.DataAlt_Sind
            End If

            Me.AvisoPrevioNovo_Sind = objSindicatoInfo.AvisoPrevioNovo_Sind

            Me.AvisoPrevioDia_Sind = objSindicatoInfo.AvisoPrevioDia_Sind

            Me.AvisoPrevioIndeniz_Sind = objSindicatoInfo.AvisoPrevioIndeniz_Sind

            Me.AvisoPrevioCompoeInd_Sind = objSindicatoInfo.AvisoPrevioCompoeInd_Sind

            Me.FeriasConvencao_Sind = objSindicatoInfo.FeriasConvencao_Sind

            Me.FolhaLicenca_Sind = objSindicatoInfo.FolhaLicenca_Sind

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.ParametroQtde_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.ParametroQtde_Sind)
            Else
                Me.ParametroQtde_Sind = objSindicatoInfo.ParametroQtde_Sind
            End If

            Me.TrctPortaria_Sind = objSindicatoInfo.TrctPortaria_Sind

            Me.MediaHoraExtraQtde_Sind = objSindicatoInfo.MediaHoraExtraQtde_Sind

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.MediasAvisoPrevioSeparado_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.MediasAvisoPrevioSeparado_Sind)
            Else
                Me.MediasAvisoPrevioSeparado_Sind = objSindicatoInfo.MediasAvisoPrevioSeparado_Sind
            End If

            If objSindicatoInfo.IsColumnNull(objSindicatoInfo.ColumnNames.QtdeMesesAvisoPrevio_Sind) Then
                Me.SetColumnNull(objSindicatoInfo.ColumnNames.QtdeMesesAvisoPrevio_Sind)
            Else
                Me.QtdeMesesAvisoPrevio_Sind = objSindicatoInfo.QtdeMesesAvisoPrevio_Sind
            End If

            Me.TarefaBaseHoraExtra_Sind = objSindicatoInfo.TarefaBaseHoraExtra_Sind

            Me.AvisoIndenizIntegralAcordo_Sind = objSindicatoInfo.AvisoIndenizIntegralAcordo_Sind

            Me.RemuneracaoUmTercoFer_Sind = objSindicatoInfo.RemuneracaoUmTercoFer_Sind

        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs first, so an info object missing a required field never reaches
    ''' MyBase.Insert.
    ''' </summary>
    Public Sub Insert(objSindicatoInfo As SindicatoInfo)
        Try
            ValidaDados(objSindicatoInfo)

            MyBase.Insert(objSindicatoInfo)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Alter applies the same required-field check as Insert before delegating to the base class.
    ''' </summary>
    Public Sub Alter(objSindicatoInfo As SindicatoInfo)
        Try
            ValidaDados(objSindicatoInfo)

            MyBase.Alter(objSindicatoInfo)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a fresh SindicatoInfo whose other fields keep their defaults, then uses the
    ''' info-based overload. Both overloads therefore share the same database and in-memory removal
    ''' path.
    ''' </summary>
    Public Overloads Sub Delete(CodPes_Sind As Int32)
        Try
            ValidaDELETE(CodPes_Sind)
            Dim objSindicatoInfo As New SindicatoInfo

            objSindicatoInfo.CodPes_Sind = CodPes_Sind

            Delete(objSindicatoInfo)

        Catch
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(objSindicatoInfo As SindicatoInfo)
        Dim objSindicato As New Sindicato
        Try
            ValidaDELETE(objSindicatoInfo.CodPes_Sind)
            ' The base class performs the delete first. The remaining steps only keep this
            ' object's loaded rows consistent with that delete.
            MyBase.Delete(objSindicatoInfo)

            ' With no rows loaded there is nothing local to remove, so the method returns before
            ' touching position or filter.
            If Me.RowCount = 0 Then
                Return
            End If

            ' FindByPrimaryKey below moves the view to the match or to EOF. Saving position and
            ' filter here lets RestaurarPosicaoFiltro put the caller back afterwards.
            Me.ArmazenarPosicaoEFiltro()

            Dim AuxSindicato As New SindicatoInfo
            ' The search uses a new info object holding only the key, so no other field of the
            ' caller's object affects which row is found.
            AuxSindicato.CodPes_Sind = objSindicatoInfo.CodPes_Sind
            Me.FindByPrimaryKey(AuxSindicato)
            If Not Me.DefaultView.EOF Then
                ' The matching view row is removed and AcceptChanges is called straight away. The
                ' database side was already handled by MyBase.Delete above.
                Me.DefaultView.Delete()

                Me.AcceptChanges()
            End If
            ' Restoring runs whether or not a matching row was found, so the caller's position and
            ' filter survive either way.
            Me.RestaurarPosicaoFiltro()
        Catch
            Throw
        End Try

    End Sub

#End Region


#Region ". Métodos Public GetInfoData ."

    ''' <summary>
    ''' Reverses AddNew by copying the current row into a new SindicatoInfo. Nullable columns that
    ''' are null in the row are skipped, so those info fields keep whatever a new SindicatoInfo
    ''' starts with.
    ''' </summary>
    Public Function GetInfoData() As SindicatoInfo
        Dim objSindicatoInfo As New SindicatoInfo
        ' EOF or BOF means there is no current row. In that case a new, unfilled info object
        ' is returned.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            Return objSindicatoInfo
        End If

        objSindicatoInfo.CodPes_Sind = Me.CodPes_Sind

        If Not Me.IsColumnNull("CodigoSind_Sind") Then
            objSindicatoInfo.CodigoSind_Sind = Me.CodigoSind_Sind
        End If

        If Not Me.IsColumnNull("NumMeses_Sin") Then
            objSindicatoInfo.NumMeses_Sin = Me.NumMeses_Sin
        End If

        If Not Me.IsColumnNull("NumMesesMaior_Sind") Then
            objSindicatoInfo.NumMesesMaior_Sind = Me.NumMesesMaior_Sind
        End If

        If Not Me.IsColumnNull("PorcValeTrans_Sind") Then
            objSindicatoInfo.PorcValeTrans_Sind = Me.PorcValeTrans_Sind
        End If

        If Not Me.IsColumnNull("MaiorRemun_Sind") Then
            objSindicatoInfo.MaiorRemun_Sind = Me.MaiorRemun_Sind
        End If

        ' Columns read without an IsColumnNull check are the ones AddNew also writes without a
        ' null guard.
        objSindicatoInfo.UsrCad_Sind = Me.UsrCad_Sind

        objSindicatoInfo.DataCad_Sind = Me.DataCad_Sind

        If Not Me.IsColumnNull("Anexos_Sind") Then
            objSindicatoInfo.Anexos_Sind = Me.Anexos_Sind
        End If

        If Not Me.IsColumnNull("PorcAssist_Sind") Then
            objSindicatoInfo.PorcAssist_Sind = Me.PorcAssist_Sind
        End If

        If Not Me.IsColumnNull("TodosMesesFer_Sind") Then
            objSindicatoInfo.TodosMesesFer_Sind = Me.TodosMesesFer_Sind
        End If

        objSindicatoInfo.CalcSobreAqFer_Sind = Me.CalcSobreAqFer_Sind

        objSindicatoInfo.AbonoAssid_Sind = Me.AbonoAssid_Sind

        objSindicatoInfo.MaiorRemHoraExt_Sind = Me.MaiorRemHoraExt_Sind

        objSindicatoInfo.PorcFatorDSR_Sind = Me.PorcFatorDSR_Sind

        If Not Me.IsColumnNull("DataDissidio_Sind") Then
            objSindicatoInfo.DataDissidio_Sind = Me.DataDissidio_Sind
        End If

        objSindicatoInfo.Tarefa_Sind = Me.Tarefa_Sind

        objSindicatoInfo.AssidHoraExt_Sind = Me.AssidHoraExt_Sind

        If Not Me.IsColumnNull("PericulHoraExt_Sind") Then
            objSindicatoInfo.PericulHoraExt_Sind = Me.PericulHoraExt_Sind
        End If

        If Not Me.IsColumnNull("InsalubHoraExt_Sind") Then
            objSindicatoInfo.InsalubHoraExt_Sind = Me.InsalubHoraExt_Sind
        End If

        objSindicatoInfo.PorcReducaoValeTrans_Sind = Me.PorcReducaoValeTrans_Sind

        objSindicatoInfo.TempoCompletado_Sind = Me.TempoCompletado_Sind

        objSindicatoInfo.QtdeAnoAvisoPrevio_Sind = Me.QtdeAnoAvisoPrevio_Sind

        objSindicatoInfo.QtdeHorasDia_Sind = Me.QtdeHorasDia_Sind

        objSindicatoInfo.QtdeHorasMensal_Sind = Me.QtdeHorasMensal_Sind

        objSindicatoInfo.UsrAlt_Sind = Me.UsrAlt_Sind

        If Not Me.IsColumnNull("DataAlt_Sind") Then
            objSindicatoInfo.DataAlt_Sind = Me.DataAlt_Sind
        End If

        objSindicatoInfo.AvisoPrevioNovo_Sind = Me.AvisoPrevioNovo_Sind

        objSindicatoInfo.AvisoPrevioDia_Sind = Me.AvisoPrevioDia_Sind

        objSindicatoInfo.AvisoPrevioIndeniz_Sind = Me.AvisoPrevioIndeniz_Sind

        objSindicatoInfo.AvisoPrevioCompoeInd_Sind = Me.AvisoPrevioCompoeInd_Sind

        objSindicatoInfo.FeriasConvencao_Sind = Me.FeriasConvencao_Sind

        objSindicatoInfo.FolhaLicenca_Sind = Me.FolhaLicenca_Sind

        If Not Me.IsColumnNull("ParametroQtde_Sind") Then
            objSindicatoInfo.ParametroQtde_Sind = Me.ParametroQtde_Sind
        End If

        objSindicatoInfo.TrctPortaria_Sind = Me.TrctPortaria_Sind

        objSindicatoInfo.MediaHoraExtraQtde_Sind = Me.MediaHoraExtraQtde_Sind

        If Not Me.IsColumnNull("MediasAvisoPrevioSeparado_Sind") Then
            objSindicatoInfo.MediasAvisoPrevioSeparado_Sind = Me.MediasAvisoPrevioSeparado_Sind
        End If

        If Not Me.IsColumnNull("QtdeMesesAvisoPrevio_Sind") Then
            objSindicatoInfo.QtdeMesesAvisoPrevio_Sind = Me.QtdeMesesAvisoPrevio_Sind
        End If

        objSindicatoInfo.TarefaBaseHoraExtra_Sind = Me.TarefaBaseHoraExtra_Sind

        objSindicatoInfo.AvisoIndenizIntegralAcordo_Sind = Me.AvisoIndenizIntegralAcordo_Sind

        objSindicatoInfo.RemuneracaoUmTercoFer_Sind = Me.RemuneracaoUmTercoFer_Sind

        ' Each call returns a new object, so editing it does not change the row until it is passed
        ' back to AddNew, Insert or Alter.
        Return objSindicatoInfo

    End Function

#End Region

End Class
