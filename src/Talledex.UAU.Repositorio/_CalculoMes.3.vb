' The partial class _CalculoMes reads and writes a monthly calculation row through string-typed
' properties, where an empty string stands for a database NULL. It also builds the ADO commands
' that insert, update and delete that row. The insert and update commands both take their column
' parameters from CreateParameters, so the order set there drives the insert's column list and
' placeholder order. The delete command binds only the two key columns named by
' GetPrimaryKeyFields. Where, Aggregate and Joins are created on first access and cached on the
' entity, and ValidaDados rejects a CalculoMesInfo whose two required dates are unset.
Imports System

Imports Talledex.UAU.Visao
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.SqlClient
Imports UAUADODB
Imports System.Data.SqlClient
Imports System.Text

#Region "_CalculoMes Class"
Partial Public MustInherit Class _CalculoMes
Inherits SqlClientEntity

    ''' <summary>
    ''' Each s_ property follows the same pattern. The getter returns String.Empty for a NULL column
    ''' and otherwise formats the stored value as text. The setter maps an empty string to
    ''' SetColumnNull and parses any other text into the typed property. For a text column like this
    ''' one, an empty string therefore becomes NULL on write and cannot be kept as a distinct value.
    ''' </summary>
    Public Overridable Property s_ObraProc_CalM() As String
        Get
            If MyBase.IsColumnNull("ObraProc_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc_CalM, "ObraProc_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also clears the column to NULL rather than reaching SetStringAsString.
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObraProc_CalM")
            Else
                Me.ObraProc_CalM = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a date column. Non-empty text goes through SetDateTimeAsString, so text it cannot
    ''' parse fails there, not when the row is saved.
    ''' </summary>
    Public Overridable Property s_DataPgto_CalM() As String
        Get
            If MyBase.IsColumnNull("DataPgto_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto_CalM, "DataPgto_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataPgto_CalM")
            Else
                Me.DataPgto_CalM = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a numeric (Double) column. Reading formats the value with GetDoubleAsString, and
    ''' writing parses the text back with SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValorProvRemuneracao_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorProvRemuneracao_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorProvRemuneracao_CalM, "ValorProvRemuneracao_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorProvRemuneracao_CalM")
            Else
                Me.ValorProvRemuneracao_CalM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorDescRemuneracao_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorDescRemuneracao_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDescRemuneracao_CalM, "ValorDescRemuneracao_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorDescRemuneracao_CalM")
            Else
                Me.ValorDescRemuneracao_CalM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorFgtsD_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorFgtsD_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFgtsD_CalM, "ValorFgtsD_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorFgtsD_CalM")
            Else
                Me.ValorFgtsD_CalM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CAP_CalM() As String
        Get
            If MyBase.IsColumnNull("CAP_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP_CalM, "CAP_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CAP_CalM")
            Else
                Me.CAP_CalM = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataPrevistaPgto_CalM() As String
        Get
            If MyBase.IsColumnNull("DataPrevistaPgto_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPrevistaPgto_CalM, "DataPrevistaPgto_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataPrevistaPgto_CalM")
            Else
                Me.DataPrevistaPgto_CalM = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValSalBase_CalM() As String
        Get
            If MyBase.IsColumnNull("ValSalBase_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValSalBase_CalM, "ValSalBase_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValSalBase_CalM")
            Else
                Me.ValSalBase_CalM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodCargo_CalM() As String
        Get
            If MyBase.IsColumnNull("CodCargo_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_CalM, "CodCargo_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodCargo_CalM")
            Else
                Me.CodCargo_CalM = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodDep_CalM() As String
        Get
            If MyBase.IsColumnNull("CodDep_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDep_CalM, "CodDep_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodDep_CalM")
            Else
                Me.CodDep_CalM = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a byte-sized column read and written through GetByteAsString and SetByteAsString, so
    ''' written text must parse into that type's range.
    ''' </summary>
    Public Overridable Property s_Reintegrado_CalM() As String
        Get
            If MyBase.IsColumnNull("Reintegrado_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Reintegrado_CalM, "Reintegrado_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Reintegrado_CalM")
            Else
                Me.Reintegrado_CalM = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BaseBrutaIRRF_CalM() As String
        Get
            If MyBase.IsColumnNull("BaseBrutaIRRF_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.BaseBrutaIRRF_CalM, "BaseBrutaIRRF_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("BaseBrutaIRRF_CalM")
            Else
                Me.BaseBrutaIRRF_CalM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_VlrDedIRRFPensao_CalM() As String
        Get
            If MyBase.IsColumnNull("VlrDedIRRFPensao_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.VlrDedIRRFPensao_CalM, "VlrDedIRRFPensao_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("VlrDedIRRFPensao_CalM")
            Else
                Me.VlrDedIRRFPensao_CalM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is another byte-sized column, with the same empty-means-NULL rule as the other s_
    ''' properties.
    ''' </summary>
    Public Overridable Property s_IndicaCalculoIRRF_CalM() As String
        Get
            If MyBase.IsColumnNull("IndicaCalculoIRRF_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IndicaCalculoIRRF_CalM, "IndicaCalculoIRRF_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("IndicaCalculoIRRF_CalM")
            Else
                Me.IndicaCalculoIRRF_CalM = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BaseBrutaIRRFDifFerias_CalM() As String
        Get
            If MyBase.IsColumnNull("BaseBrutaIRRFDifFerias_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.BaseBrutaIRRFDifFerias_CalM, "BaseBrutaIRRFDifFerias_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("BaseBrutaIRRFDifFerias_CalM")
            Else
                Me.BaseBrutaIRRFDifFerias_CalM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_VlrDedIRRFPensaoDifFerias_CalM() As String
        Get
            If MyBase.IsColumnNull("VlrDedIRRFPensaoDifFerias_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.VlrDedIRRFPensaoDifFerias_CalM, "VlrDedIRRFPensaoDifFerias_CalM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("VlrDedIRRFPensaoDifFerias_CalM")
            Else
                Me.VlrDedIRRFPensaoDifFerias_CalM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The WhereClause is built once, bound to this entity, and stored in _whereClause. Later reads
    ''' return that same object, so anything set on it stays with this entity instead of starting
    ''' fresh.
    ''' </summary>
    Public ReadOnly Property Where() As _CalculoMes.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _CalculoMes.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' This works like Where: one AggregateClause per entity, created on first read and reused
    ''' afterwards.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _CalculoMes.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _CalculoMes.AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' The insert text uses positional ? placeholders, one for each appended parameter. The Nth
    ''' column name is therefore paired with the Nth parameter value, and both come from the single
    ''' order in CreateParameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strInsertNames As StringBuilder = New StringBuilder()
        Dim strInsertValues As StringBuilder = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        
        Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters
            ' The bracketed name is the parameter name with every @ removed, so each parameter
            ' name must match its column name apart from that prefix.
            strInsertNames.Append("[")
            strInsertNames.Append(p.Name.Replace("@", ""))
            strInsertNames.Append("],")

            strInsertValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. For example, two
        ' parameters @NumCapRH_CalM and @DataFolha_CalM give "[NumCapRH_CalM],[DataFolha_CalM]"
        ' and "?,?". CreateParameters always appends parameters, so neither builder is empty at
        ' this point.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsertNames.ToString(0, strInsertNames.Length - 1), strInsertValues.ToString(0, strInsertValues.Length - 1))
            	
        Return cmd
        
    End Function
	

    ''' <summary>
    ''' The update carries every column parameter, in the same order as the insert. The statement
    ''' text comes from GetSQLUpdate, which receives the already-filled parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
        
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        
        Return cmd
        
    End Function
	
    ''' <summary>
    ''' Only the two key parameters are bound here, DataFolha_CalM first and then NumCapRH_CalM.
    ''' That is the reverse of their order in CreateParameters, and the filter text comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strWhere As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.DataFolha_CalM)
        cmd.Parameters.Append(Parameters.NumCapRH_CalM)
        ' The text returned by CriaDeclaracaoParametros for these two parameters starts the
        ' command. The DELETE is appended after it, so that text always comes before the statement
        ' in the same batch.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
    
        Return cmd
   
    End Function
	
    ''' <summary>
    ''' This appends one parameter per column to the given command and is shared by the insert and
    ''' update builders. Adding, removing or reordering a line changes both the insert's column list
    ''' and its placeholder positions together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	  				
        ' The two key columns come first here. GetDeleteCommand appends them in the opposite
        ' order.
        cmd.Parameters.Append(Parameters.NumCapRH_CalM)
        cmd.Parameters.Append(Parameters.DataFolha_CalM)
        cmd.Parameters.Append(Parameters.NumFunc_CalM)
        cmd.Parameters.Append(Parameters.QtdeHora_CalM)
        cmd.Parameters.Append(Parameters.ValorProvento_CalM)
        cmd.Parameters.Append(Parameters.ValorDesconto_CalM)
        cmd.Parameters.Append(Parameters.ValorLiquido_CalM)
        cmd.Parameters.Append(Parameters.ValorFgts_CalM)
        cmd.Parameters.Append(Parameters.ValorTribFgts_CalM)
        cmd.Parameters.Append(Parameters.ValorTribInss_CalM)
        cmd.Parameters.Append(Parameters.ValorTribIrrf_CalM)
        cmd.Parameters.Append(Parameters.ValorTribIrrfF_CalM)
        cmd.Parameters.Append(Parameters.ValorTribInssF_CalM)
        cmd.Parameters.Append(Parameters.ValorTribInssD_CalM)
        cmd.Parameters.Append(Parameters.ValorTribIrrfD_CalM)
        cmd.Parameters.Append(Parameters.ValorTribFgtsD_CalM)
        cmd.Parameters.Append(Parameters.CodSitF_CalM)
        cmd.Parameters.Append(Parameters.NumCotaSalFam_CalM)
        cmd.Parameters.Append(Parameters.NumFalta_CalM)
        cmd.Parameters.Append(Parameters.PorcAliqIrrf_CalM)
        cmd.Parameters.Append(Parameters.ValorDepIrrf_CalM)
        cmd.Parameters.Append(Parameters.ValorDespMedIrrf_CalM)
        cmd.Parameters.Append(Parameters.QtdeHExtra_CalM)
        cmd.Parameters.Append(Parameters.ValorRemuneracao_CalM)
        cmd.Parameters.Append(Parameters.UsrCad_CalM)
        cmd.Parameters.Append(Parameters.DataCad_CalM)
        cmd.Parameters.Append(Parameters.Empresa_CalM)
        cmd.Parameters.Append(Parameters.Obra_CalM)
        cmd.Parameters.Append(Parameters.ValorBruto_CalM)
        cmd.Parameters.Append(Parameters.CEIObra_CalM)
        cmd.Parameters.Append(Parameters.QtdeRemuneracao_CalM)
        cmd.Parameters.Append(Parameters.PorcAliqInss_CalM)
        cmd.Parameters.Append(Parameters.NumProc_CalM)
        cmd.Parameters.Append(Parameters.LancManual_CalM)
        cmd.Parameters.Append(Parameters.EmpresaProc_CalM)
        cmd.Parameters.Append(Parameters.ObraProc_CalM)
        cmd.Parameters.Append(Parameters.DataPgto_CalM)
        cmd.Parameters.Append(Parameters.ValorProvRemuneracao_CalM)
        cmd.Parameters.Append(Parameters.ValorDescRemuneracao_CalM)
        cmd.Parameters.Append(Parameters.ValorFgtsD_CalM)
        cmd.Parameters.Append(Parameters.CAP_CalM)
        cmd.Parameters.Append(Parameters.DataPrevistaPgto_CalM)
        cmd.Parameters.Append(Parameters.ValSalBase_CalM)
        cmd.Parameters.Append(Parameters.CodCargo_CalM)
        cmd.Parameters.Append(Parameters.CodDep_CalM)
        cmd.Parameters.Append(Parameters.Reintegrado_CalM)
        cmd.Parameters.Append(Parameters.BaseBrutaIRRF_CalM)
        cmd.Parameters.Append(Parameters.VlrDedIRRFPensao_CalM)
        cmd.Parameters.Append(Parameters.IndicaCalculoIRRF_CalM)
        cmd.Parameters.Append(Parameters.BaseBrutaIRRFDifFerias_CalM)
        cmd.Parameters.Append(Parameters.VlrDedIRRFPensaoDifFerias_CalM)
		
    End Sub

    ''' <summary>
    ''' The key is composite: a row is identified by DataFolha_CalM and NumCapRH_CalM together, and
    ''' neither column alone is unique.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){"DataFolha_CalM","NumCapRH_CalM"}
    End Function

	
    ''' <summary>
    ''' This moves the cursor to the zero-based row Index by rewinding and then stepping forward.
    ''' For example, Index 3 runs the loop for i = 0 to 2, which is three MoveNext calls and ends on
    ''' the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' When Index is at or past RowCount, the cursor moves RowCount - 1 times and ends on
        ' the last row. For example, RowCount 5 and Index 9 make four calls. With no rows, the
        ' loop does not run.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            Me.Rewind()
            Return
        Else
            Me.Rewind()
            For i = 0 To ((Index - 1))
                Me.MoveNext()
            Next
        End If
    End Sub


    ''' <summary>
    ''' The JoinsProxy is created once and passed to Query.SetJoins only on that first access. Later
    ''' reads return the cached proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As _CalculoMes.JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New _CalculoMes.JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property


    ''' <summary>
    ''' This delegates to ValidaDadosNotNull. The bare Throw rethrows the caught exception with its
    ''' original stack, so callers see the ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCalculoMesInfo As CalculoMesInfo)

        Try
            ValidaDadosNotNull(objCalculoMesInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal DataFolha_CalM As DateTime, ByVal NumCapRH_CalM As Integer)

    End Sub


    ''' <summary>
    ''' This collects the name of each required date field that is unset and raises a single
    ''' exception naming all of them, instead of stopping at the first one found.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCalculoMesInfo As CalculoMesInfo)

        ' Field names build up here, separated by commas. For example, if both dates are unset the
        ' text becomes "DataFolha_CalM,DataPrevistaPgto_CalM,", trailing comma included.
        Dim msgNull As String = ""

        Try

            ' A date equal to the value converted from this midnight time literal counts as
            ' missing.
            If objCalculoMesInfo.DataFolha_CalM = CDate("#12:00:00 AM#") Then
                msgNull += "DataFolha_CalM,"
            End If
            If objCalculoMesInfo.DataPrevistaPgto_CalM = CDate("#12:00:00 AM#") Then
                msgNull += "DataPrevistaPgto_CalM,"
            End If

            ' The exception is thrown only when at least one name was collected. The collected
            ' list is the second argument, and the first argument is an empty string.
            If msgNull <> "" Then
                Throw New ExceptionValoresInvalidos("", msgNull)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
#End Region
