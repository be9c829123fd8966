' Maps one payroll row, keyed by DataFolha_DTer and NumCapRH_DTer, onto a SqlClientEntity and
' builds the ADO commands that write it back. Each s_ property is a text view of a column: reading
' turns a null column into an empty string and anything else into text through a Get...AsString
' helper, while writing an empty string sets the column to null and any other text is converted by
' a Set...AsString helper and assigned to the typed property of the same name without the s_
' prefix. The insert and update commands both take their parameters from CreateParameters, so that
' one list fixes which columns are written. The delete command binds only the two key columns, in
' the order GetPrimaryKeyFields returns them. Where, Aggregate and Joins each create their helper
' object on first use and return the cached one after that.
Option Explicit On
Option Strict On

Imports System
Imports System.Text
Imports UAUADODB
Imports Microsoft.VisualBasic.CompilerServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _DecimoTerceiro
    Inherits SqlClientEntity
    '----------------------------------------------------------------------------------------
    '  STRING PROPERTIES
    '----------------------------------------------------------------------------------------
    Public Overridable Property s_ValFgts_DTer() As String
        Get
            ' A null column reads as an empty string, and the setter below turns an empty string
            ' back into null, so the two values map onto each other in both directions; a non-null
            ' value is passed through the double converter.
            Return If(IsColumnNull("ValFgts_DTer"), _
                String.Empty, _
                GetDoubleAsString(GetField(fields.ValFgts_DTer, "ValFgts_DTer")))
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to an empty string, so assigning either
            ' Nothing or "" clears the column; whitespace such as " " is not empty and goes on to
            ' the converter.
            If String.Empty = Value Then
                SetColumnNull("ValFgts_DTer")
            Else
                ' Goes through the typed property instead of writing the field directly, so
                ' whatever that property does on assignment also applies to values set as text.
                ValFgts_DTer = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValTribFgts_Dter() As String
        Get
            Return If(IsColumnNull("ValTribFgts_Dter"), _
                String.Empty, _
                GetDoubleAsString(GetField(fields.ValTribFgts_Dter, "ValTribFgts_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTribFgts_Dter")
            Else
                ValTribFgts_Dter = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValTribInss_Dter() As String
        Get
            Return If(IsColumnNull("ValTribInss_Dter"), _
                String.Empty, _
                GetDoubleAsString(GetField(fields.ValTribInss_Dter, "ValTribInss_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTribInss_Dter")
            Else
                ValTribInss_Dter = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValTribIrrf_Dter() As String
        Get
            Return If(IsColumnNull("ValTribIrrf_Dter"), _
                String.Empty, _
                GetDoubleAsString(GetField(fields.ValTribIrrf_Dter, "ValTribIrrf_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValTribIrrf_Dter")
            Else
                ValTribIrrf_Dter = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_PorcAliqIrrf_Dter() As String
        Get
            Return If(IsColumnNull("PorcAliqIrrf_Dter"), _
                String.Empty, _
                GetDoubleAsString(GetField(fields.PorcAliqIrrf_Dter, "PorcAliqIrrf_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcAliqIrrf_Dter")
            Else
                PorcAliqIrrf_Dter = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_PorcAliqInss_Dter() As String
        Get
            Return If(IsColumnNull("PorcAliqInss_Dter"), _
                String.Empty, _
                GetDoubleAsString(GetField(fields.PorcAliqInss_Dter, "PorcAliqInss_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcAliqInss_Dter")
            Else
                PorcAliqInss_Dter = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValDepIrrf_Dter() As String
        Get
            Return If(IsColumnNull("ValDepIrrf_Dter"), _
                String.Empty, _
                GetDoubleAsString(GetField(fields.ValDepIrrf_Dter, "ValDepIrrf_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValDepIrrf_Dter")
            Else
                ValDepIrrf_Dter = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_QtdeHExtra_Dter() As String
        Get
            Return If(IsColumnNull("QtdeHExtra_Dter"), _
                String.Empty, _
                GetDoubleAsString(GetField(fields.QtdeHExtra_Dter, "QtdeHExtra_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("QtdeHExtra_Dter")
            Else
                QtdeHExtra_Dter = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValRemuneracao_Dter() As String
        Get
            Return If(IsColumnNull("ValRemuneracao_Dter"), _
                String.Empty, _
                GetDoubleAsString(GetField(fields.ValRemuneracao_Dter, "ValRemuneracao_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValRemuneracao_Dter")
            Else
                ValRemuneracao_Dter = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_QtdeRemuneracao_Dter() As String
        Get
            ' Unlike the amount and rate columns above, this column uses the short converters, so
            ' text must fit a short value rather than a double.
            Return If(IsColumnNull("QtdeRemuneracao_Dter"), _
                String.Empty, _
                GetShortAsString(GetField(fields.QtdeRemuneracao_Dter, "QtdeRemuneracao_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("QtdeRemuneracao_Dter")
            Else
                QtdeRemuneracao_Dter = SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrCad_Dter() As String
        Get
            Return If(IsColumnNull("UsrCad_Dter"), _
                String.Empty, _
                GetStringAsString(GetField(fields.UsrCad_Dter, "UsrCad_Dter")))
        End Get
        Set(ByVal Value As String)
            ' Because an empty string always becomes null, this string column cannot be given an
            ' empty non-null value through this property.
            If String.Empty = Value Then
                SetColumnNull("UsrCad_Dter")
            Else
                UsrCad_Dter = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataCad_Dter() As String
        Get
            ' Dates go through GetDateTimeAsString and SetDateTimeAsString, so the text format is
            ' whatever those helpers produce and accept, both when reading and when writing.
            Return If(IsColumnNull("DataCad_Dter"), _
                String.Empty, _
                GetDateTimeAsString(GetField(fields.DataCad_Dter, "DataCad_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCad_Dter")
            Else
                DataCad_Dter = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumProc_Dter() As String
        Get
            Return If(IsColumnNull("NumProc_Dter"), _
                String.Empty, _
                GetIntegerAsString(GetField(fields.NumProc_Dter, "NumProc_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumProc_Dter")
            Else
                NumProc_Dter = SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_LancManual_DTer() As String
        Get
            ' Boolean columns use the boolean converters on both sides; a null flag reads as an
            ' empty string, not as a false value.
            Return If(IsColumnNull("LancManual_DTer"), _
                String.Empty, _
                GetBooleanAsString(GetField(fields.LancManual_DTer, "LancManual_DTer")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("LancManual_DTer")
            Else
                LancManual_DTer = SetBooleanAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_EmpresaProc_Dter() As String
        Get
            Return If(IsColumnNull("EmpresaProc_Dter"), _
                String.Empty, _
                GetShortAsString(GetField(fields.EmpresaProc_Dter, "EmpresaProc_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("EmpresaProc_Dter")
            Else
                EmpresaProc_Dter = SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ObraProc_Dter() As String
        Get
            Return If(IsColumnNull("ObraProc_Dter"), _
                String.Empty, _
                GetStringAsString(GetField(fields.ObraProc_Dter, "ObraProc_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ObraProc_Dter")
            Else
                ObraProc_Dter = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataPgto_Dter() As String
        Get
            Return If(IsColumnNull("DataPgto_Dter"), _
                String.Empty, _
                GetDateTimeAsString(GetField(fields.DataPgto_Dter, "DataPgto_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataPgto_Dter")
            Else
                DataPgto_Dter = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CAP_Dter() As String
        Get
            Return If(IsColumnNull("CAP_Dter"), _
                String.Empty, _
                GetStringAsString(GetField(fields.CAP_Dter, "CAP_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CAP_Dter")
            Else
                CAP_Dter = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataPrevistaPgto_Dter() As String
        Get
            Return If(IsColumnNull("DataPrevistaPgto_Dter"), _
                String.Empty, _
                GetDateTimeAsString(GetField(fields.DataPrevistaPgto_Dter, "DataPrevistaPgto_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataPrevistaPgto_Dter")
            Else
                DataPrevistaPgto_Dter = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValSalBase_DTer() As String
        Get
            Return If(IsColumnNull("ValSalBase_DTer"), _
                String.Empty, _
                GetDoubleAsString(GetField(fields.ValSalBase_DTer, "ValSalBase_DTer")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValSalBase_DTer")
            Else
                ValSalBase_DTer = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DescontaFaltas_DTer() As String
        Get
            Return If(IsColumnNull("DescontaFaltas_DTer"), _
                String.Empty, _
                GetBooleanAsString(GetField(fields.DescontaFaltas_DTer, "DescontaFaltas_DTer")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DescontaFaltas_DTer")
            Else
                DescontaFaltas_DTer = SetBooleanAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodCargo_DTer() As String
        Get
            Return If(IsColumnNull("CodCargo_DTer"), _
                String.Empty, _
                GetStringAsString(GetField(fields.CodCargo_DTer, "CodCargo_DTer")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodCargo_DTer")
            Else
                CodCargo_DTer = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumFunc_DTer() As String
        Get
            Return If(IsColumnNull("NumFunc_DTer"), _
                String.Empty, _
                GetIntegerAsString(GetField(fields.NumFunc_DTer, "NumFunc_DTer")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumFunc_DTer")
            Else
                NumFunc_DTer = SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodDep_DTer() As String
        Get
            Return If(IsColumnNull("CodDep_DTer"), _
                String.Empty, _
                GetStringAsString(GetField(fields.CodDep_DTer, "CodDep_DTer")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodDep_DTer")
            Else
                CodDep_DTer = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Reintegrado_DTer() As String
        Get
            ' Read and written through the byte converters, so text written here must fit a byte
            ' value.
            Return If(IsColumnNull("Reintegrado_DTer"), _
                String.Empty, _
                GetByteAsString(GetField(fields.Reintegrado_DTer, "Reintegrado_DTer")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Reintegrado_DTer")
            Else
                Reintegrado_DTer = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_BaseBrutaIRRF_Dter() As String
        Get
            Return If(IsColumnNull("BaseBrutaIRRF_Dter"), _
                String.Empty, _
                GetDoubleAsString(GetField(fields.BaseBrutaIRRF_Dter, "BaseBrutaIRRF_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("BaseBrutaIRRF_Dter")
            Else
                BaseBrutaIRRF_Dter = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_VlrDedIRRFPensao_Dter() As String
        Get
            Return If(IsColumnNull("VlrDedIRRFPensao_Dter"), _
                String.Empty, _
                GetDoubleAsString(GetField(fields.VlrDedIRRFPensao_Dter, "VlrDedIRRFPensao_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("VlrDedIRRFPensao_Dter")
            Else
                VlrDedIRRFPensao_Dter = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_IndicaCalculoIRRF_Dter() As String
        Get
            Return If(IsColumnNull("IndicaCalculoIRRF_Dter"), _
                String.Empty, _
                GetByteAsString(GetField(fields.IndicaCalculoIRRF_Dter, "IndicaCalculoIRRF_Dter")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("IndicaCalculoIRRF_Dter")
            Else
                IndicaCalculoIRRF_Dter = SetByteAsString(Value)
            End If
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    '  WHERE CLAUSE
    '----------------------------------------------------------------------------------------


    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first access and cached in _whereClause, so every later call returns the
            ' same instance and anything set on it stays in place across calls.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    '----------------------------------------------------------------------------------------
    '  AGGREGATE CLAUSE
    '----------------------------------------------------------------------------------------


    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Same lazy pattern as Where: one AggregateClause per entity, created on first access
            ' and reused afterwards.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    '----------------------------------------------------------------------------------------
    '  COMMANDS
    '----------------------------------------------------------------------------------------
    Protected Overrides Function GetInsertCommand() As Command
        ' Builds the column list and the placeholder list in the same loop, so the Nth bracketed
        ' column always lines up with the Nth "?" marker.
        Dim cmd As Command = New CommandClass()
        Dim Cols As New StringBuilder
        Dim Pars As New StringBuilder

        ' adCmdText makes the provider run CommandText as a SQL statement rather than as a table
        ' or procedure name.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Must run before the loop, since the column names are read back from cmd.Parameters;
        ' CreateParameters appends 36 parameters, giving 36 columns and 36 markers.
        CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            Cols.Append("[")
            ' Any "@" in the parameter name is removed, so a parameter named @Obra_DTer becomes
            ' the column [Obra_DTer].
            Cols.Append(p.Name.Replace("@", ""))
            Cols.Append("],")
            Pars.Append("?,")
        Next

        ' Each pass leaves a trailing comma, which ToString(0, Length - 1) cuts off; for example
        ' the first two parameters give "([NumCapRH_DTer],[DataFolha_DTer]" and "?,?" before the
        ' remaining columns follow.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            QuerySource, _
            Cols.ToString(0, Cols.Length - 1), _
            Pars.ToString(0, Pars.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Uses the same full parameter list as the insert, key columns included, and leaves the
        ' update text entirely to GetSQLUpdate, which reads that collection.
        Me.CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim wrhere As New StringBuilder
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The key parameters are appended DataFolha_DTer first, the same order GetPrimaryKeyFields
        ' returns, whereas CreateParameters starts with NumCapRH_DTer.
        cmd.Parameters.Append(Parameters.DataFolha_DTer)
        cmd.Parameters.Append(Parameters.NumCapRH_DTer)
        ' The text returned by CriaDeclaracaoParametros for these two parameters is placed first,
        ' and the DELETE statement is added after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            ' Uses += so that the prefix set just above is kept; plain assignment would discard
            ' it. The WHERE condition comes from GetWherePrimaryKey.
            .CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
        End With


        Return cmd
    End Function

    ''' <summary>
    ''' The append order sets the column order of the generated INSERT and the parameter order given
    ''' to GetSQLUpdate. A new column needs its parameter added here as well, or neither command
    ''' will write it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Both key columns are included here, so inserts supply them explicitly along with every
        ' other column.
        cmd.Parameters.Append(Parameters.NumCapRH_DTer)

        cmd.Parameters.Append(Parameters.DataFolha_DTer)

        cmd.Parameters.Append(Parameters.Empresa_DTer)

        cmd.Parameters.Append(Parameters.Obra_DTer)

        cmd.Parameters.Append(Parameters.ValBruto_DTer)

        cmd.Parameters.Append(Parameters.ValProvento_DTer)

        cmd.Parameters.Append(Parameters.ValDesconto_DTer)

        cmd.Parameters.Append(Parameters.ValLiquido_DTer)

        cmd.Parameters.Append(Parameters.ValFgts_DTer)

        cmd.Parameters.Append(Parameters.ValTribFgts_Dter)

        cmd.Parameters.Append(Parameters.ValTribInss_Dter)

        cmd.Parameters.Append(Parameters.ValTribIrrf_Dter)

        cmd.Parameters.Append(Parameters.PorcAliqIrrf_Dter)

        cmd.Parameters.Append(Parameters.PorcAliqInss_Dter)

        cmd.Parameters.Append(Parameters.ValDepIrrf_Dter)

        cmd.Parameters.Append(Parameters.QtdeHExtra_Dter)

        cmd.Parameters.Append(Parameters.ValRemuneracao_Dter)

        cmd.Parameters.Append(Parameters.QtdeRemuneracao_Dter)

        cmd.Parameters.Append(Parameters.UsrCad_Dter)

        cmd.Parameters.Append(Parameters.DataCad_Dter)

        cmd.Parameters.Append(Parameters.NumProc_Dter)

        cmd.Parameters.Append(Parameters.LancManual_DTer)

        cmd.Parameters.Append(Parameters.EmpresaProc_Dter)

        cmd.Parameters.Append(Parameters.ObraProc_Dter)

        cmd.Parameters.Append(Parameters.DataPgto_Dter)

        cmd.Parameters.Append(Parameters.CAP_Dter)

        cmd.Parameters.Append(Parameters.DataPrevistaPgto_Dter)

        cmd.Parameters.Append(Parameters.ValSalBase_DTer)

        cmd.Parameters.Append(Parameters.DescontaFaltas_DTer)

        cmd.Parameters.Append(Parameters.CodCargo_DTer)

        cmd.Parameters.Append(Parameters.NumFunc_DTer)

        cmd.Parameters.Append(Parameters.CodDep_DTer)

        cmd.Parameters.Append(Parameters.Reintegrado_DTer)

        cmd.Parameters.Append(Parameters.BaseBrutaIRRF_Dter)

        cmd.Parameters.Append(Parameters.VlrDedIRRFPensao_Dter)

        cmd.Parameters.Append(Parameters.IndicaCalculoIRRF_Dter)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Composite key: both columns are needed to identify one row, and the delete command
        ' appends its parameters in this same order.
        Return New String() {"DataFolha_DTer", "NumCapRH_DTer"}
    End Function


    '----------------------------------------------------------------------------------------
    '  ITEM
    '----------------------------------------------------------------------------------------
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' An index at or past the end performs RowCount - 1 moves from the start. For
        ' example, with RowCount 5 and Index 9 there are 4 moves, the same as Index 5.
        If Index >= Me.RowCount Then Me.Rewind() : For i = 0 To Me.RowCount - 2 : Me.MoveNext() : Next : Return
        ' Reached only when Index is below RowCount, so a negative Index ends on the first row;
        ' with RowCount 0 every Index of 0 or more has already taken the branch above and only
        ' rewound.
        If Index <= 0 Then Me.Rewind() : Return

        ' For Index from 1 to RowCount - 1 the loop makes exactly Index moves from the start; for
        ' example, Index 2 makes two MoveNext calls and ends on the third row.
        Me.Rewind()
        For i = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

    '----------------------------------------------------------------------------------------
    '  GETJOINS
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is registered with Query only when it is first created, so repeated calls
            ' neither replace it nor register it a second time.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private Sub ValidaDados(ByVal objDecimoTerceiroInfo As DecimoTerceiroInfo)
        Try
            ' Checks the DecimoTerceiroInfo argument through ValidaDadosNotNull; any exception it
            ' raises leaves this method.
            ValidaDadosNotNull(objDecimoTerceiroInfo)
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, so callers
            ' see the failure exactly as ValidaDadosNotNull raised it.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal DataFolha_DTer As Date, ByVal NumCapRH_DTer As Integer)
    End Sub

End Class
