' Partial class that gives string-typed access to the nullable holiday-record (_Fer) columns,
' builds the ADO insert, update and delete commands for the table, moves the row cursor by index
' and checks required fields before saving. Insert and update both take their parameters from
' CreateParameters, so the order of its appends is the order of the positional placeholders.
' Delete binds only the three key parameters, in the same order as GetPrimaryKeyFields. The Where,
' Aggregate and Joins helpers are created on first access and cached, so repeated calls work on
' one shared instance.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices


Partial Public MustInherit Class _Ferias
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Array Functions"
#End Region

    ''' <summary>
    ''' String view of CalculoUmTerco_Fer: a null column reads as String.Empty, and assigning
    ''' String.Empty writes a null back, so an empty value round-trips as a null rather than as a
    ''' false or zero value.
    ''' </summary>
    Public Overridable Property s_CalculoUmTerco_Fer() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.CalculoUmTerco_Fer) Then
                Return String.Empty
            Else
                ' Only reached for a non-null column, so the base converter never receives a null
                ' field value.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CalculoUmTerco_Fer, ColumnNames.CalculoUmTerco_Fer))
            End If
        End Get
        Set(ByVal value As System.String)
            ' Only an exactly empty string clears the column; any other text, including
            ' whitespace, goes to the converter.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CalculoUmTerco_Fer)
            Else
                Me.CalculoUmTerco_Fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string rule as s_CalculoUmTerco_Fer, but the value passes through the
    ''' base class's Short converters.
    ''' </summary>
    Public Overridable Property s_NumFerSemUmTerco_Fer() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumFerSemUmTerco_Fer) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumFerSemUmTerco_Fer, ColumnNames.NumFerSemUmTerco_Fer))
            End If
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumFerSemUmTerco_Fer)
            Else
                Me.NumFerSemUmTerco_Fer = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string rule, using the Boolean converters.
    ''' </summary>
    Public Overridable Property s_RemuneracaoUmTerco_Fer() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.RemuneracaoUmTerco_Fer) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.RemuneracaoUmTerco_Fer, ColumnNames.RemuneracaoUmTerco_Fer))
            End If
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.RemuneracaoUmTerco_Fer)
            Else
                Me.RemuneracaoUmTerco_Fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string rule, using the Double converters; BaseBrutaIRRF_Fer and the next
    ''' two deduction properties share this pattern.
    ''' </summary>
    Public Overridable Property s_BaseBrutaIRRF_Fer() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.BaseBrutaIRRF_Fer) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.BaseBrutaIRRF_Fer, ColumnNames.BaseBrutaIRRF_Fer))
            End If
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.BaseBrutaIRRF_Fer)
            Else
                Me.BaseBrutaIRRF_Fer = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_VlrDedIRRFPensao_Fer() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.VlrDedIRRFPensao_Fer) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.VlrDedIRRFPensao_Fer, ColumnNames.VlrDedIRRFPensao_Fer))
            End If
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.VlrDedIRRFPensao_Fer)
            Else
                Me.VlrDedIRRFPensao_Fer = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_VlrDedIRRFDependente_Fer() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.VlrDedIRRFDependente_Fer) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.VlrDedIRRFDependente_Fer, ColumnNames.VlrDedIRRFDependente_Fer))
            End If
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.VlrDedIRRFDependente_Fer)
            Else
                Me.VlrDedIRRFDependente_Fer = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string rule, using the Byte converters.
    ''' </summary>
    Public Overridable Property s_IndicaCalculoIRRF_Fer() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.IndicaCalculoIRRF_Fer) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IndicaCalculoIRRF_Fer, ColumnNames.IndicaCalculoIRRF_Fer))
            End If
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.IndicaCalculoIRRF_Fer)
            Else
                Me.IndicaCalculoIRRF_Fer = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string rule, using the DateTime converters.
    ''' </summary>
    Public Overridable Property s_DataPrevistaPgto_Fer() As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataPrevistaPgto_Fer) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPrevistaPgto_Fer, ColumnNames.DataPrevistaPgto_Fer))
            End If
        End Get
        Set(ByVal value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataPrevistaPgto_Fer)
            Else
                Me.DataPrevistaPgto_Fer = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created once and kept in _whereClause, so every call returns the same WhereClause, and
    ''' conditions added through it persist between calls.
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
    ''' Lazily created and cached like Where, so aggregate settings also carry over between calls.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
        
            Return _aggregateClause
        End Get
    End Property
		
	
	#Region "Insert, Update, Delete, Get Commands"
	
	''' <summary>
	''' Builds a positional INSERT whose column list and "?" placeholders come from the same
	''' parameter collection, so each value binds to the column at its own position.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim colnames As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim paramnames As System.Text.StringBuilder = New System.Text.StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
        
		' Each parameter contributes "[Name]," with any "@" stripped, plus one "?,". For example,
		' @Empresa_Fer and @Obra_Fer give "[Empresa_Fer],[Obra_Fer]," and "?,?,".
		For Each p As UAUADODB.Parameter In cmd.Parameters
			colnames.Append("[")
			colnames.Append(p.Name.Replace("@", ""))
			colnames.Append("],")
			paramnames.Append("?,")
		Next

        ' ToString(0, Length - 1) drops the trailing comma. This relies on CreateParameters having
        ' appended at least one parameter, since an empty builder would give a length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colnames.ToString(0, colnames.Length - 1), paramnames.ToString(0, paramnames.Length - 1))

        Return cmd
    
	End Function
	
	''' <summary>
	''' Uses the same parameter list as insert; the base class turns that collection into the UPDATE
	''' statement text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
        
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    
	End Function
	
	''' <summary>
	''' Only the three key parameters are bound here, appended in the same order as
	''' GetPrimaryKeyFields lists them.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim paramnames As System.Text.StringBuilder = New System.Text.StringBuilder
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        cmd.Parameters.Append(Parameters.DataAnoAq_Fer)
		cmd.Parameters.Append(Parameters.NumCapRH_Fer)
		cmd.Parameters.Append(Parameters.NumFer_Fer)
    
        ' The text from CriaDeclaracaoParametros is placed before the DELETE, so the statement is
        ' appended to it with &= rather than replacing it.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "]" & " WHERE " & MyBase.GetWherePrimaryKey()
		
        Return cmd
    
	End Function
	
	''' <summary>
	''' The append order here is the column and placeholder order of the INSERT. Adding or
	''' reordering a parameter changes both together, and the key fields NumFer_Fer, NumCapRH_Fer
	''' and DataAnoAq_Fer appear mid-list here but first in the delete command.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
    
		cmd.Parameters.Append(Parameters.Empresa_Fer)
			
		cmd.Parameters.Append(Parameters.Obra_Fer)
			
		cmd.Parameters.Append(Parameters.DataInicio_Fer)
			
		cmd.Parameters.Append(Parameters.DataTermino_Fer)
			
		cmd.Parameters.Append(Parameters.Valor_Fer)
			
		cmd.Parameters.Append(Parameters.ValAbono_Fer)
			
		cmd.Parameters.Append(Parameters.ValAbonoParc_Fer)
			
		cmd.Parameters.Append(Parameters.ValIrrf_Fer)
			
		cmd.Parameters.Append(Parameters.ValInss_Fer)
			
		cmd.Parameters.Append(Parameters.ValAdiantamento_Fer)
			
		cmd.Parameters.Append(Parameters.ValAdiantDecTer_Fer)
			
		cmd.Parameters.Append(Parameters.ValAdicional_Fer)
			
		cmd.Parameters.Append(Parameters.ValSalBase_Fer)
			
		cmd.Parameters.Append(Parameters.PorcIrrf_Fer)
			
		cmd.Parameters.Append(Parameters.PorcInss_Fer)
			
		cmd.Parameters.Append(Parameters.QtdeDias_Fer)
			
		cmd.Parameters.Append(Parameters.QtdeFaltas_Fer)
			
		cmd.Parameters.Append(Parameters.FeriasDefinit_Fer)
			
		cmd.Parameters.Append(Parameters.ValTotalDesc_Fer)
			
		cmd.Parameters.Append(Parameters.ValAssiduidade_Fer)
			
		cmd.Parameters.Append(Parameters.ValFerDobro_Fer)
			
		cmd.Parameters.Append(Parameters.ValAbonoDobro_Fer)
			
		cmd.Parameters.Append(Parameters.ValMedias_Fer)
			
		cmd.Parameters.Append(Parameters.QtdeDiasCol_Fer)
			
		cmd.Parameters.Append(Parameters.MediaHoraExtra_Fer)
			
		cmd.Parameters.Append(Parameters.ValGratificacao_Fer)
			
		cmd.Parameters.Append(Parameters.ValLicencaRemun_Fer)
			
		cmd.Parameters.Append(Parameters.DataPgto_Fer)
			
		cmd.Parameters.Append(Parameters.UsrCad_Fer)
			
		cmd.Parameters.Append(Parameters.DataCad_Fer)
			
		cmd.Parameters.Append(Parameters.NumFer_Fer)
			
		cmd.Parameters.Append(Parameters.NumCapRH_Fer)
			
		cmd.Parameters.Append(Parameters.DataAnoAq_Fer)
			
		cmd.Parameters.Append(Parameters.Coletiva_Fer)
			
		cmd.Parameters.Append(Parameters.NumProc_Fer)
			
		cmd.Parameters.Append(Parameters.DescVerbaFixa_Fer)
			
		cmd.Parameters.Append(Parameters.CalcDsrHxAdicNot_Fer)
			
		cmd.Parameters.Append(Parameters.CalcSobPerAquisitivo_Fer)
			
		cmd.Parameters.Append(Parameters.EmpresaProc_Fer)
			
		cmd.Parameters.Append(Parameters.ObraProc_Fer)
			
		cmd.Parameters.Append(Parameters.ValTribFgtsD_Fer)
			
		cmd.Parameters.Append(Parameters.ValFgtsD_Fer)
			
		cmd.Parameters.Append(Parameters.LicencaRemunerada_Fer)
			
		cmd.Parameters.Append(Parameters.CAP_Fer)
			
		cmd.Parameters.Append(Parameters.ValTribIrrf_Fer)
			
		cmd.Parameters.Append(Parameters.AbonoAntesDepois_Fer)
			
		cmd.Parameters.Append(Parameters.QtdeDiasAbono_Fer)
			
		cmd.Parameters.Append(Parameters.AvosInteiroFracionado_Fer)
			
		cmd.Parameters.Append(Parameters.FeriasConvencao_Fer)
			
		cmd.Parameters.Append(Parameters.DataIniFerias_Fer)
			
		cmd.Parameters.Append(Parameters.DataFimFerias_Fer)
			
		cmd.Parameters.Append(Parameters.CodCargo_Fer)
			
		cmd.Parameters.Append(Parameters.NumFunc_Fer)
			
		cmd.Parameters.Append(Parameters.CodDep_Fer)
			
		cmd.Parameters.Append(Parameters.MediasHoraExtraSeparada_Fer)
			
		cmd.Parameters.Append(Parameters.Observacao_Fer)
			
		cmd.Parameters.Append(Parameters.QtdeDiasLicRemunerada_Fer)
			
		cmd.Parameters.Append(Parameters.QtdeDiasNConsiderados_fer)
			
		cmd.Parameters.Append(Parameters.AbonoDasFaltas_fer)
			
		cmd.Parameters.Append(Parameters.DobroParcial_fer)
			
		cmd.Parameters.Append(Parameters.CalculoUmTerco_Fer)
			
		cmd.Parameters.Append(Parameters.NumFerSemUmTerco_Fer)
			
		cmd.Parameters.Append(Parameters.RemuneracaoUmTerco_Fer)
			
		cmd.Parameters.Append(Parameters.BaseBrutaIRRF_Fer)
			
		cmd.Parameters.Append(Parameters.VlrDedIRRFPensao_Fer)
			
		cmd.Parameters.Append(Parameters.VlrDedIRRFDependente_Fer)
			
		cmd.Parameters.Append(Parameters.IndicaCalculoIRRF_Fer)
			
		cmd.Parameters.Append(Parameters.DataPrevistaPgto_Fer)
			
    End Sub
	
    ''' <summary>
    ''' Composite key of three columns. The delete command appends its parameters in this same
    ''' order: DataAnoAq_Fer, NumCapRH_Fer, NumFer_Fer.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
    
        Return New String() {"DataAnoAq_Fer", "NumCapRH_Fer", "NumFer_Fer"}
    
    End Function
	
	#End Region	
	
	#Region "MoveTo"
    ''' <summary>
    ''' Positions the cursor by rewinding and then stepping forward, so each call costs up to Index
    ''' moves from the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount steps over every row, which leaves the cursor on the last
        ' row rather than raising an error.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            Dim i As Integer
            ' Moves RowCount - 1 times from the first row. With RowCount 0 or 1, the range 0 To -2
            ' or 0 To -1 runs no iterations.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next i
            Return
        ElseIf Index <= 0 Then
            MyBase.Rewind()
            Return
        End If
        MyBase.Rewind()
        Dim i1 As Integer
        ' Index moves from the first row. For example, Index 3 moves three times and stops on the
        ' fourth row, which is zero-based row 3.
        For i1 = 0 To Index - 1
            MyBase.MoveNext()
        Next i1
    End Sub
#End Region
	
#Region "Query Sql"
    ''' <summary>
    ''' The proxy is created once and registered with the base Query at that moment, so later calls
    ''' return the same proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (Me._joins Is Nothing) Then
                	Me._joins = new JoinsProxy()
                	MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property
	
#End Region

#Region "Métodos Adicionados Manualmente"
    ''' <summary>
    ''' Currently runs only the required-field check. The handler rethrows with Throw, so callers
    ''' receive the original exception and stack trace unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objFeriasInfo As Repositorio.FeriasInfo)
        Try
            ValidaDadosNotNull(objFeriasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal DataAnoAq_Fer As Date, ByVal NumCapRH_Fer As Integer, ByVal NumFer_Fer As Short)
    End Sub

    '<-----------------oOo----------------->
    ' Validação da regra de Negocio
    '<-----------------oOo----------------->
    Private Sub ValidaDadosNotNull(ByVal objFeriasInfo As Repositorio.FeriasInfo)
        ' Collects the name of every failing field rather than stopping at the first one, so a
        ' single exception reports all gaps.
        Dim strNotNull As String
        strNotNull = ""
        Try

            ' Reference-type fields count as missing when they are Nothing; date fields are
            ' compared against the midnight time literal instead.
            If objFeriasInfo.Obra_Fer Is Nothing Then strNotNull &= "Obra_Fer,"
            If CDate(objFeriasInfo.DataInicio_Fer) = "#12:00:00 AM#" Then strNotNull &= "DataInicio_Fer,"
            If CDate(objFeriasInfo.DataTermino_Fer) = "#12:00:00 AM#" Then strNotNull &= "DataTermino_Fer,"
            If CDate(objFeriasInfo.DataPgto_Fer) = "#12:00:00 AM#" Then strNotNull &= "DataPgto_Fer,"
            If objFeriasInfo.UsrCad_Fer Is Nothing Then strNotNull &= "UsrCad_Fer,"
            If CDate(objFeriasInfo.DataCad_Fer) = "#12:00:00 AM#" Then strNotNull &= "DataCad_Fer,"
            If CDate(objFeriasInfo.DataAnoAq_Fer) = "#12:00:00 AM#" Then strNotNull &= "DataAnoAq_Fer,"
            If CDate(objFeriasInfo.DataPrevistaPgto_Fer) = "#12:00:00 AM#" Then strNotNull &= "DataPrevistaPgto_Fer,"

            ' The list keeps its trailing comma. For example, if Obra_Fer and UsrCad_Fer are
            ' missing, the exception receives "Obra_Fer,UsrCad_Fer,".
            If strNotNull <> "" Then Throw New ExceptionValoresInvalidos("", strNotNull)
        Catch exp As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
