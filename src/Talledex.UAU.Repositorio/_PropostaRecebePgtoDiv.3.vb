' Maps a table keyed by the pair NumPpr_rpd and NumPrpg_rpd onto a recordset entity. The nested
' Parameters class builds typed command parameters, and the outer methods move values between the
' entity's current row and a PropostaRecebePgtoDivInfo object. AddNew, Insert and Alter all run
' ValidaDados first, so a required text field left as Nothing stops the call before any row is
' touched. AddNew overwrites the loaded row with the same key, or adds a row when there is none.
' Delete hands the info to the base Delete and then drops the matching row from the loaded set,
' saving and restoring position and filter around that lookup; GetInfoData copies the current row
' back into a new info object.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _PropostaRecebePgtoDiv
    Inherits SqlClientEntity

    <ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' No parameter is kept in a field here: every read of one of these properties calls the
        ''' factory again and returns its result. The two key parameters are 64-bit integers
        ''' matching the Int64 arguments of Delete, and their size argument is 0.
        ''' </summary>
        Public Shared ReadOnly Property NumPpr_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPpr_rpd", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPrpg_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPrpg_rpd", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PercentValor_rpd As UAUADODB.Parameter
            Get
                ' Each percentage and Price value goes through the DataTypeEnum overload with the
                ' same 18 and 6 arguments. Another column of this kind should use that same
                ' overload and those same arguments.
                Return UAUADODBUtil.CriaADODBAParameter("@PercentValor_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentPrinc_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentPrinc_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentCorr_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentCorr_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentJurComp_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentJurComp_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentJurAtr_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentJurAtr_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentMultaAtr_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentMultaAtr_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentAcres_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentAcres_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentDesc_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentDesc_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentCorrAtr_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentCorrAtr_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_rpd As UAUADODB.Parameter
            Get
                ' Every Cap* text parameter is declared VarChar with size 30. The related info
                ' fields are strings checked for Nothing in ValidaDadosNotNull, except
                ' CapTaxaBol_rpd and CapDescontoCondicional_rpd, which AddNew allows to be null.
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_rpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapCorrecaoAtr_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecaoAtr_rpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapJuros_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapJuros_rpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapCorrecao_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecao_rpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapMulta_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapMulta_rpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapJurosAtr_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapJurosAtr_rpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapAcrescimo_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapAcrescimo_rpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapDesconto_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDesconto_rpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapDescontoAntec_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoAntec_rpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapTaxaBol_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapTaxaBol_rpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapDescontoCusta_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoCusta_rpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapDescontoCondicional_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoCondicional_rpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapRepasse_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapRepasse_rpd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property PercentDescAntec_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentDescAntec_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentJurCompEmb_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentJurCompEmb_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentCorrEmb_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentCorrEmb_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentTaxaBol_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentTaxaBol_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ObraFiscal_rpd As UAUADODB.Parameter
            Get
                ' ObraFiscal_rpd is the narrowest text parameter, size 5, and is one of the fields
                ' ValidaDadosNotNull requires.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraFiscal_rpd", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PercentDescontoCusta_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentDescontoCusta_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentDescontoImposto_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentDescontoImposto_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property HistLancRec_rpd As UAUADODB.Parameter
            Get
                ' HistLancRec_rpd is a nullable text column of size 500. AddNew stores a null for
                ' it through SetColumnNull, and GetInfoData skips it when the column is null.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancRec_rpd", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property DataContabil_rpd As UAUADODB.Parameter
            Get
                ' DataContabil_rpd is the only date parameter, with size 0 like the integer keys.
                ' It is nullable in both AddNew and GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@DataContabil_rpd", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorPrincipalPrice_rpd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorPrincipalPrice_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Appends one parameter per column in the same column order that AddNew and GetInfoData use.
    ''' Because the Parameters collection keeps append order, moving a line changes the position
    ''' each value takes on the command.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumPpr_rpd)
        cmd.Parameters.Append(Parameters.NumPrpg_rpd)
        cmd.Parameters.Append(Parameters.PercentValor_rpd)
        cmd.Parameters.Append(Parameters.PercentPrinc_rpd)
        cmd.Parameters.Append(Parameters.PercentCorr_rpd)
        cmd.Parameters.Append(Parameters.PercentJurComp_rpd)
        cmd.Parameters.Append(Parameters.PercentJurAtr_rpd)
        cmd.Parameters.Append(Parameters.PercentMultaAtr_rpd)
        cmd.Parameters.Append(Parameters.PercentAcres_rpd)
        cmd.Parameters.Append(Parameters.PercentDesc_rpd)
        cmd.Parameters.Append(Parameters.PercentCorrAtr_rpd)
        cmd.Parameters.Append(Parameters.Cap_rpd)
        cmd.Parameters.Append(Parameters.CapCorrecaoAtr_rpd)
        cmd.Parameters.Append(Parameters.CapJuros_rpd)
        cmd.Parameters.Append(Parameters.CapCorrecao_rpd)
        cmd.Parameters.Append(Parameters.CapMulta_rpd)
        cmd.Parameters.Append(Parameters.CapJurosAtr_rpd)
        cmd.Parameters.Append(Parameters.CapAcrescimo_rpd)
        cmd.Parameters.Append(Parameters.CapDesconto_rpd)
        cmd.Parameters.Append(Parameters.CapDescontoAntec_rpd)
        cmd.Parameters.Append(Parameters.CapTaxaBol_rpd)
        cmd.Parameters.Append(Parameters.CapDescontoCusta_rpd)
        cmd.Parameters.Append(Parameters.CapDescontoCondicional_rpd)
        cmd.Parameters.Append(Parameters.CapRepasse_rpd)
        cmd.Parameters.Append(Parameters.PercentDescAntec_rpd)
        cmd.Parameters.Append(Parameters.PercentJurCompEmb_rpd)
        cmd.Parameters.Append(Parameters.PercentCorrEmb_rpd)
        cmd.Parameters.Append(Parameters.PercentTaxaBol_rpd)
        cmd.Parameters.Append(Parameters.ObraFiscal_rpd)
        cmd.Parameters.Append(Parameters.PercentDescontoCusta_rpd)
        cmd.Parameters.Append(Parameters.PercentDescontoImposto_rpd)
        cmd.Parameters.Append(Parameters.HistLancRec_rpd)
        cmd.Parameters.Append(Parameters.DataContabil_rpd)
        cmd.Parameters.Append(Parameters.ValorPrincipalPrice_rpd)
        cmd.Parameters.Append(Parameters.ValorJurosPrice_rpd)
        cmd.Parameters.Append(Parameters.PercentDescontoCondicional_rpd)
        cmd.Parameters.Append(Parameters.NumMdr_rpd)
    End Sub

    ''' <summary>
    ''' Declares the composite key as these two column names. They are the same two fields that
    ''' Delete copies into its key-only filter object, so a change here must stay in step with those
    ''' filters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumPpr_rpd", "NumPrpg_rpd"}
    End Function

    ''' <summary>
    ''' Positions the cursor by zero-based index by rewinding and stepping forward. For example,
    ''' with RowCount 5 and Index 2, it rewinds and calls MoveNext twice, which lands on the third
    ''' row. A negative Index is treated like 0 and only rewinds. With RowCount 0 the first branch
    ''' rewinds and its loop, from 0 to -2, never runs.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An Index at or past RowCount calls MoveNext RowCount - 1 times, to the last row, so
        ' the cursor ends on the last row of the set instead of raising an error.
        If (Index >= RowCount) Then
            Rewind()
            Dim i As Integer
            For i = 0 To RowCount - 2
                MoveNext()
            Next
        Else
            If (Index <= 0) Then
                Rewind()
            Else
                Rewind()
                Dim i As Integer
                For i = 0 To Index - 1
                    MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates the proxy on first read and registers it with Query at that moment. Later reads
    ''' return the same instance without calling SetJoins again, so joins added through it stay
    ''' attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Single validation entry point shared by AddNew, Insert and Alter. The bare Throw rethrows
    ''' the original exception with its stack trace, so callers see the error from
    ''' ValidaDadosNotNull unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPropostaRecebePgtoDivInfo As PropostaRecebePgtoDivInfo)
        Try
            ValidaDadosNotNull(objPropostaRecebePgtoDivInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal NumPpr_rpd As Int64, ByVal NumPrpg_rpd As Int64)
    End Sub

    ''' <summary>
    ''' Collects every missing field before throwing, so one exception reports all of them rather
    ''' than only the first. For example, if Cap_rpd and ObraFiscal_rpd are Nothing, the message
    ''' argument becomes "Cap_rpd,ObraFiscal_rpd," with its trailing comma, and the first argument
    ''' is empty. Only Is Nothing is tested, so an empty string passes. A null info object fails
    ''' with a NullReferenceException at the first property access.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPropostaRecebePgtoDivInfo As PropostaRecebePgtoDivInfo)

        ' Starts empty so that the test after the checks can tell whether any field was appended.
        Dim strCamposNull As String = ""

        Try

            If (objPropostaRecebePgtoDivInfo.Cap_rpd Is Nothing) Then
                strCamposNull += "Cap_rpd,"
            End If

            If (objPropostaRecebePgtoDivInfo.CapCorrecaoAtr_rpd Is Nothing) Then
                strCamposNull += "CapCorrecaoAtr_rpd,"
            End If

            If (objPropostaRecebePgtoDivInfo.CapJuros_rpd Is Nothing) Then
                strCamposNull += "CapJuros_rpd,"
            End If

            If (objPropostaRecebePgtoDivInfo.CapCorrecao_rpd Is Nothing) Then
                strCamposNull += "CapCorrecao_rpd,"
            End If

            If (objPropostaRecebePgtoDivInfo.CapMulta_rpd Is Nothing) Then
                strCamposNull += "CapMulta_rpd,"
            End If

            If (objPropostaRecebePgtoDivInfo.CapJurosAtr_rpd Is Nothing) Then
                strCamposNull += "CapJurosAtr_rpd,"
            End If

            If (objPropostaRecebePgtoDivInfo.CapAcrescimo_rpd Is Nothing) Then
                strCamposNull += "CapAcrescimo_rpd,"
            End If

            If (objPropostaRecebePgtoDivInfo.CapDesconto_rpd Is Nothing) Then
                strCamposNull += "CapDesconto_rpd,"
            End If

            If (objPropostaRecebePgtoDivInfo.CapDescontoAntec_rpd Is Nothing) Then
                strCamposNull += "CapDescontoAntec_rpd,"
            End If

            If (objPropostaRecebePgtoDivInfo.CapDescontoCusta_rpd Is Nothing) Then
                strCamposNull += "CapDescontoCusta_rpd,"
            End If

            If (objPropostaRecebePgtoDivInfo.CapRepasse_rpd Is Nothing) Then
                strCamposNull += "CapRepasse_rpd,"
            End If

            If (objPropostaRecebePgtoDivInfo.ObraFiscal_rpd Is Nothing) Then
                strCamposNull += "ObraFiscal_rpd,"
            End If

            If (strCamposNull <> "") Then
                Throw (New ExceptionValoresInvalidos("", strCamposNull))
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Behaves as an upsert on the loaded recordset: validation runs first, and the row that
    ''' receives the values is either an existing row with the same key or a newly added one.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPropostaRecebePgtoDivInfo As PropostaRecebePgtoDivInfo)
        Try
            ValidaDados(objPropostaRecebePgtoDivInfo)

            ' Looking up a key is pointless on an empty set, so that case goes straight to adding
            ' a row.
            If RowCount <> 0 Then

                ' Consulta
                FindByPrimaryKey(objPropostaRecebePgtoDivInfo)

                ' Pode Incluir
                If (DefaultView.EOF) Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' The keys are written even onto a found row. They are equal to its current values
            ' there, so only a new row really changes.
            Me.NumPpr_rpd = objPropostaRecebePgtoDivInfo.NumPpr_rpd
            Me.NumPrpg_rpd = objPropostaRecebePgtoDivInfo.NumPrpg_rpd
            Me.PercentValor_rpd = objPropostaRecebePgtoDivInfo.PercentValor_rpd
            Me.PercentPrinc_rpd = objPropostaRecebePgtoDivInfo.PercentPrinc_rpd
            Me.PercentCorr_rpd = objPropostaRecebePgtoDivInfo.PercentCorr_rpd
            Me.PercentJurComp_rpd = objPropostaRecebePgtoDivInfo.PercentJurComp_rpd
            Me.PercentJurAtr_rpd = objPropostaRecebePgtoDivInfo.PercentJurAtr_rpd
            Me.PercentMultaAtr_rpd = objPropostaRecebePgtoDivInfo.PercentMultaAtr_rpd
            Me.PercentAcres_rpd = objPropostaRecebePgtoDivInfo.PercentAcres_rpd
            Me.PercentDesc_rpd = objPropostaRecebePgtoDivInfo.PercentDesc_rpd
            Me.PercentCorrAtr_rpd = objPropostaRecebePgtoDivInfo.PercentCorrAtr_rpd
            Me.Cap_rpd = objPropostaRecebePgtoDivInfo.Cap_rpd
            Me.CapCorrecaoAtr_rpd = objPropostaRecebePgtoDivInfo.CapCorrecaoAtr_rpd
            Me.CapJuros_rpd = objPropostaRecebePgtoDivInfo.CapJuros_rpd
            Me.CapCorrecao_rpd = objPropostaRecebePgtoDivInfo.CapCorrecao_rpd
            Me.CapMulta_rpd = objPropostaRecebePgtoDivInfo.CapMulta_rpd
            Me.CapJurosAtr_rpd = objPropostaRecebePgtoDivInfo.CapJurosAtr_rpd
            Me.CapAcrescimo_rpd = objPropostaRecebePgtoDivInfo.CapAcrescimo_rpd
            Me.CapDesconto_rpd = objPropostaRecebePgtoDivInfo.CapDesconto_rpd
            Me.CapDescontoAntec_rpd = objPropostaRecebePgtoDivInfo.CapDescontoAntec_rpd
            ' For nullable columns, the info's null state is carried over through SetColumnNull
            ' instead of assigning the property, so the row holds a real null rather than a
            ' default value. The same pattern is repeated below for CapDescontoCondicional_rpd,
            ' PercentDescAntec_rpd, HistLancRec_rpd, DataContabil_rpd and NumMdr_rpd.
            If (objPropostaRecebePgtoDivInfo.IsColumnNull(objPropostaRecebePgtoDivInfo.ColumnNames.CapTaxaBol_rpd)) Then
                Me.SetColumnNull(objPropostaRecebePgtoDivInfo.ColumnNames.CapTaxaBol_rpd)
            Else
                Me.CapTaxaBol_rpd = objPropostaRecebePgtoDivInfo.CapTaxaBol_rpd
            End If
            Me.CapDescontoCusta_rpd = objPropostaRecebePgtoDivInfo.CapDescontoCusta_rpd
            If (objPropostaRecebePgtoDivInfo.IsColumnNull(objPropostaRecebePgtoDivInfo.ColumnNames.CapDescontoCondicional_rpd)) Then
                Me.SetColumnNull(objPropostaRecebePgtoDivInfo.ColumnNames.CapDescontoCondicional_rpd)
            Else
                Me.CapDescontoCondicional_rpd = objPropostaRecebePgtoDivInfo.CapDescontoCondicional_rpd
            End If
            Me.CapRepasse_rpd = objPropostaRecebePgtoDivInfo.CapRepasse_rpd
            If (objPropostaRecebePgtoDivInfo.IsColumnNull(objPropostaRecebePgtoDivInfo.ColumnNames.PercentDescAntec_rpd)) Then
                Me.SetColumnNull(objPropostaRecebePgtoDivInfo.ColumnNames.PercentDescAntec_rpd)
            Else
                Me.PercentDescAntec_rpd = objPropostaRecebePgtoDivInfo.PercentDescAntec_rpd
            End If
            Me.PercentJurCompEmb_rpd = objPropostaRecebePgtoDivInfo.PercentJurCompEmb_rpd
            Me.PercentCorrEmb_rpd = objPropostaRecebePgtoDivInfo.PercentCorrEmb_rpd
            Me.PercentTaxaBol_rpd = objPropostaRecebePgtoDivInfo.PercentTaxaBol_rpd
            Me.ObraFiscal_rpd = objPropostaRecebePgtoDivInfo.ObraFiscal_rpd
            Me.PercentDescontoCusta_rpd = objPropostaRecebePgtoDivInfo.PercentDescontoCusta_rpd
            Me.PercentDescontoImposto_rpd = objPropostaRecebePgtoDivInfo.PercentDescontoImposto_rpd
            If (objPropostaRecebePgtoDivInfo.IsColumnNull(objPropostaRecebePgtoDivInfo.ColumnNames.HistLancRec_rpd)) Then
                Me.SetColumnNull(objPropostaRecebePgtoDivInfo.ColumnNames.HistLancRec_rpd)
            Else
                Me.HistLancRec_rpd = objPropostaRecebePgtoDivInfo.HistLancRec_rpd
            End If
            If (objPropostaRecebePgtoDivInfo.IsColumnNull(objPropostaRecebePgtoDivInfo.ColumnNames.DataContabil_rpd)) Then
                Me.SetColumnNull(objPropostaRecebePgtoDivInfo.ColumnNames.DataContabil_rpd)
            Else
                Me.DataContabil_rpd = objPropostaRecebePgtoDivInfo.DataContabil_rpd
            End If
            Me.ValorPrincipalPrice_rpd = objPropostaRecebePgtoDivInfo.ValorPrincipalPrice_rpd
            Me.ValorJurosPrice_rpd = objPropostaRecebePgtoDivInfo.ValorJurosPrice_rpd
            Me.PercentDescontoCondicional_rpd = objPropostaRecebePgtoDivInfo.PercentDescontoCondicional_rpd
            If (objPropostaRecebePgtoDivInfo.IsColumnNull(objPropostaRecebePgtoDivInfo.ColumnNames.NumMdr_rpd)) Then
                Me.SetColumnNull(objPropostaRecebePgtoDivInfo.ColumnNames.NumMdr_rpd)
            Else
                Me.NumMdr_rpd = objPropostaRecebePgtoDivInfo.NumMdr_rpd
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before passing the info to the base Insert, so a missing required field raises
    ''' ExceptionValoresInvalidos and the base Insert is never reached.
    ''' </summary>
    Public Sub Insert(ByVal objPropostaRecebePgtoDivInfo As PropostaRecebePgtoDivInfo)
        Try
            ValidaDados(objPropostaRecebePgtoDivInfo)
            MyBase.Insert(objPropostaRecebePgtoDivInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same order as Insert: validation first, then the base Alter receives the
    ''' unchanged info object.
    ''' </summary>
    Public Sub Alter(ByVal objPropostaRecebePgtoDivInfo As PropostaRecebePgtoDivInfo)
        Try
            ValidaDados(objPropostaRecebePgtoDivInfo)
            MyBase.Alter(objPropostaRecebePgtoDivInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds an info object that holds only the two key values and hands it to the object
    ''' overload. That is enough because the overload reads only NumPpr_rpd and NumPrpg_rpd from it.
    ''' </summary>
    Public Sub Delete(ByVal NumPpr_rpd As Int64, ByVal NumPrpg_rpd As Int64)
        Try
            ValidaDELETE(NumPpr_rpd, NumPrpg_rpd)

            Dim objPropostaRecebePgtoDivInfo As New PropostaRecebePgtoDivInfo()

            objPropostaRecebePgtoDivInfo.NumPpr_rpd = NumPpr_rpd
            objPropostaRecebePgtoDivInfo.NumPrpg_rpd = NumPrpg_rpd

            Delete(objPropostaRecebePgtoDivInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the base Delete first and then keeps the loaded recordset consistent by removing the
    ''' matching row from it. The local removal is skipped when no rows are loaded.
    ''' </summary>
    Public Sub Delete(ByVal objPropostaRecebePgtoDivInfo As PropostaRecebePgtoDivInfo)
        Dim objPropostaRecebePgtoDiv As New PropostaRecebePgtoDiv

        Try
            ValidaDELETE(objPropostaRecebePgtoDivInfo.NumPpr_rpd, objPropostaRecebePgtoDivInfo.NumPrpg_rpd)

            MyBase.Delete(objPropostaRecebePgtoDivInfo)

            If (RowCount <> 0) Then
                ' Saves the caller's position and filter before FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro below puts them back, so the caller's view is the same
                ' after the delete.
                ArmazenarPosicaoEFiltro()

                ' Uses a fresh info object with only the key fields, so the lookup matches on the
                ' composite key and nothing else.
                Dim objPropostaRecebePgtoDivFiltro As New PropostaRecebePgtoDivInfo
                objPropostaRecebePgtoDivFiltro.NumPpr_rpd = objPropostaRecebePgtoDivInfo.NumPpr_rpd
                objPropostaRecebePgtoDivFiltro.NumPrpg_rpd = objPropostaRecebePgtoDivInfo.NumPrpg_rpd
                FindByPrimaryKey(objPropostaRecebePgtoDivFiltro)

                ' EOF means the row is not in the loaded set, and then nothing local is removed.
                ' Otherwise only the current row is deleted and accepted, so the recordset stops
                ' holding it as a pending deletion.
                If Not (DefaultView.EOF) Then
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Always returns a new info object and never Nothing. Columns that are not nullable are copied
    ''' as they are.
    ''' </summary>
    Public Function GetInfoData() As PropostaRecebePgtoDivInfo
        Dim objPropostaRecebePgtoDivInfo As New PropostaRecebePgtoDivInfo()

        ' The condition is false when EOF or BOF is true, that is, when there is no current
        ' row. The method then returns an info object with no values copied.
        If (DefaultView.EOF = False) AndAlso (DefaultView.BOF = False) Then

            objPropostaRecebePgtoDivInfo.NumPpr_rpd = Me.NumPpr_rpd

            objPropostaRecebePgtoDivInfo.NumPrpg_rpd = Me.NumPrpg_rpd

            objPropostaRecebePgtoDivInfo.PercentValor_rpd = Me.PercentValor_rpd

            objPropostaRecebePgtoDivInfo.PercentPrinc_rpd = Me.PercentPrinc_rpd

            objPropostaRecebePgtoDivInfo.PercentCorr_rpd = Me.PercentCorr_rpd

            objPropostaRecebePgtoDivInfo.PercentJurComp_rpd = Me.PercentJurComp_rpd

            objPropostaRecebePgtoDivInfo.PercentJurAtr_rpd = Me.PercentJurAtr_rpd

            objPropostaRecebePgtoDivInfo.PercentMultaAtr_rpd = Me.PercentMultaAtr_rpd

            objPropostaRecebePgtoDivInfo.PercentAcres_rpd = Me.PercentAcres_rpd

            objPropostaRecebePgtoDivInfo.PercentDesc_rpd = Me.PercentDesc_rpd

            objPropostaRecebePgtoDivInfo.PercentCorrAtr_rpd = Me.PercentCorrAtr_rpd

            objPropostaRecebePgtoDivInfo.Cap_rpd = Me.Cap_rpd

            objPropostaRecebePgtoDivInfo.CapCorrecaoAtr_rpd = Me.CapCorrecaoAtr_rpd

            objPropostaRecebePgtoDivInfo.CapJuros_rpd = Me.CapJuros_rpd

            objPropostaRecebePgtoDivInfo.CapCorrecao_rpd = Me.CapCorrecao_rpd

            objPropostaRecebePgtoDivInfo.CapMulta_rpd = Me.CapMulta_rpd

            objPropostaRecebePgtoDivInfo.CapJurosAtr_rpd = Me.CapJurosAtr_rpd

            objPropostaRecebePgtoDivInfo.CapAcrescimo_rpd = Me.CapAcrescimo_rpd

            objPropostaRecebePgtoDivInfo.CapDesconto_rpd = Me.CapDesconto_rpd

            objPropostaRecebePgtoDivInfo.CapDescontoAntec_rpd = Me.CapDescontoAntec_rpd

            ' Nullable columns are read only when not null. A null column leaves the info field at
            ' whatever value a new PropostaRecebePgtoDivInfo starts with, which mirrors the
            ' SetColumnNull handling in AddNew.
            If Not IsColumnNull("CapTaxaBol_rpd") Then
                objPropostaRecebePgtoDivInfo.CapTaxaBol_rpd = Me.CapTaxaBol_rpd
            End If

            objPropostaRecebePgtoDivInfo.CapDescontoCusta_rpd = Me.CapDescontoCusta_rpd

            If Not IsColumnNull("CapDescontoCondicional_rpd") Then
                objPropostaRecebePgtoDivInfo.CapDescontoCondicional_rpd = Me.CapDescontoCondicional_rpd
            End If

            objPropostaRecebePgtoDivInfo.CapRepasse_rpd = Me.CapRepasse_rpd

            If Not IsColumnNull("PercentDescAntec_rpd") Then
                objPropostaRecebePgtoDivInfo.PercentDescAntec_rpd = Me.PercentDescAntec_rpd
            End If

            objPropostaRecebePgtoDivInfo.PercentJurCompEmb_rpd = Me.PercentJurCompEmb_rpd

            objPropostaRecebePgtoDivInfo.PercentCorrEmb_rpd = Me.PercentCorrEmb_rpd

            objPropostaRecebePgtoDivInfo.PercentTaxaBol_rpd = Me.PercentTaxaBol_rpd

            objPropostaRecebePgtoDivInfo.ObraFiscal_rpd = Me.ObraFiscal_rpd

            objPropostaRecebePgtoDivInfo.PercentDescontoCusta_rpd = Me.PercentDescontoCusta_rpd

            objPropostaRecebePgtoDivInfo.PercentDescontoImposto_rpd = Me.PercentDescontoImposto_rpd

            If Not IsColumnNull("HistLancRec_rpd") Then
                objPropostaRecebePgtoDivInfo.HistLancRec_rpd = Me.HistLancRec_rpd
            End If

            If Not IsColumnNull("DataContabil_rpd") Then
                objPropostaRecebePgtoDivInfo.DataContabil_rpd = Me.DataContabil_rpd
            End If

            objPropostaRecebePgtoDivInfo.ValorPrincipalPrice_rpd = Me.ValorPrincipalPrice_rpd

            objPropostaRecebePgtoDivInfo.ValorJurosPrice_rpd = Me.ValorJurosPrice_rpd

            objPropostaRecebePgtoDivInfo.PercentDescontoCondicional_rpd = Me.PercentDescontoCondicional_rpd

            ' NumMdr_rpd is the last nullable column copied. After this step the filled info
            ' object holds every column that AddNew writes.
            If Not IsColumnNull("NumMdr_rpd") Then
                objPropostaRecebePgtoDivInfo.NumMdr_rpd = Me.NumMdr_rpd
            End If

        End If

        Return objPropostaRecebePgtoDivInfo
    End Function


End Class
