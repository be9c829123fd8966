' Adds validation and record operations to the TaxaAdquirentes entity defined in the other part of
' this partial class, along with the parameter and column-name catalogs that part depends on.
' AddNew, Insert and Alter each run ValidaDados first. ValidaDados throws
' ExceptionValoresInvalidos listing the required fields it finds missing, before any row is
' touched. Delete removes the database row through the base class, then drops the same key from
' the rows held in memory, restoring position and filter around that lookup. GetInfoData works the
' other way, copying the current row into a TaxaAdquirentesInfo.
Option Strict On

Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public Class _TaxaAdquirentes

    ''' <summary>
    ''' Single validation entry point used by AddNew, Insert and Alter. The catch rethrows with a
    ''' bare Throw, so the original exception and its stack trace reach the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTaxaAdquirentesInfo As TaxaAdquirentesInfo)

        Try
            'Valida os campos Not Null
            Me.ValidaDadosNotNull(objTaxaAdquirentesInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_tad As System.Int16)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objTaxaAdquirentesInfo As TaxaAdquirentesInfo)

        ' Collects the name of each missing field followed by a comma, so one exception reports
        ' every problem instead of stopping at the first.
        Dim sTemp As String = ""

        Try

            ' The three string fields count as missing only when Nothing; an empty string passes
            ' this check.
            If objTaxaAdquirentesInfo.CAPTarifa_tad Is Nothing Then
                sTemp = sTemp + "CAPTarifa_tad,"
            End If

            If objTaxaAdquirentesInfo.CodCategFinan_tad Is Nothing Then
                sTemp = sTemp + "CodCategFinan_tad,"
            End If

            If objTaxaAdquirentesInfo.UsrCad_tad Is Nothing Then
                sTemp = sTemp + "UsrCad_tad,"
            End If

            ' DataCad_tad is a DateTime and can never be Nothing, so it counts as missing when it
            ' equals the midnight value from this time-only literal. A DateTime that was never
            ' assigned holds midnight of the default date.
            If objTaxaAdquirentesInfo.DataCad_tad = CDate("#12:00:00 AM#") Then
                sTemp = sTemp + "DataCad_tad,"
            End If

            ' Example: with CAPTarifa_tad and UsrCad_tad both Nothing, sTemp is
            ' "CAPTarifa_tad,UsrCad_tad," with the trailing comma kept, and it becomes the
            ' exception's second argument. When nothing is missing it stays empty and no exception
            ' is raised.
            If sTemp <> "" Then
                Throw New ExceptionValoresInvalidos("", sTemp)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Upserts into the rows held in memory. It reuses the row whose key matches the info, or adds
    ''' a new one, then copies every field except Num_tad into the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTaxaAdquirentesInfo As TaxaAdquirentesInfo)

        Try

            'Efetua validações em TaxaAdquirentes
            Me.ValidaDados(objTaxaAdquirentesInfo)

            ' With no rows loaded there is nothing for FindByPrimaryKey to search, so a new row is
            ' added straight away.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' FindByPrimaryKey positions the view on the row with the info's key. EOF
                ' afterwards means no match, so a row is appended; on a match, that existing row
                ' is overwritten by the assignments below.
                Me.FindByPrimaryKey(objTaxaAdquirentesInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If

            Me.CAPTarifa_tad = objTaxaAdquirentesInfo.CAPTarifa_tad
            Me.CodCategFinan_tad = objTaxaAdquirentesInfo.CodCategFinan_tad
            Me.CodBandeira_tad = objTaxaAdquirentesInfo.CodBandeira_tad
            Me.NumModalidade_tad = objTaxaAdquirentesInfo.NumModalidade_tad
            Me.NumAdq_tad = objTaxaAdquirentesInfo.NumAdq_tad

            ' NumParcelas_tad is the only column whose null state is carried across; the other
            ' fields are copied as plain values.
            If objTaxaAdquirentesInfo.IsColumnNull(objTaxaAdquirentesInfo.ColumnNames().NumParcelas_tad) Then
                Me.SetColumnNull(objTaxaAdquirentesInfo.ColumnNames().NumParcelas_tad)
            Else
                Me.NumParcelas_tad = objTaxaAdquirentesInfo.NumParcelas_tad
            End If

            Me.Taxa_tad = objTaxaAdquirentesInfo.Taxa_tad
            Me.UsrCad_tad = objTaxaAdquirentesInfo.UsrCad_tad
            Me.DataCad_tad = objTaxaAdquirentesInfo.DataCad_tad
            Me.TipoMovimentacao_tad = objTaxaAdquirentesInfo.TipoMovimentacao_tad

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the info's Num_tad as it stands after the base Insert, widened from Short to
    ''' Integer. GetInsertCommand reads the identity back through its output parameter.
    ''' </summary>
    Public Function Insert(ByVal objTaxaAdquirentesInfo As TaxaAdquirentesInfo) As Integer
        Try
            'Efetua validações em TaxaAdquirentes
            Me.ValidaDados(objTaxaAdquirentesInfo)

            MyBase.Insert(objTaxaAdquirentesInfo)

            Return objTaxaAdquirentesInfo.Num_tad
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alter(ByVal objTaxaAdquirentesInfo As TaxaAdquirentesInfo)

        Try

            'Efetua validações em TaxaAdquirentes
            Me.ValidaDados(objTaxaAdquirentesInfo)

            MyBase.Alter(objTaxaAdquirentesInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' For callers holding only the key. An info with just Num_tad set is enough, because the
    ''' delete command and the in-memory lookup both work from the primary key.
    ''' </summary>
    Public Sub Delete(ByVal Num_tad As System.Int16)
        Try

            'Efetua validações em TaxaAdquirentes
            ValidaDELETE(Num_tad)

            '//Inicializa objeto com valores de interesse para deleção
            Dim objTaxaAdquirentesInfo As New TaxaAdquirentesInfo()
            objTaxaAdquirentesInfo.Num_tad = Num_tad

            Me.Delete(objTaxaAdquirentesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same key from the loaded rows so the
    ''' in-memory set matches without a reload.
    ''' </summary>
    Public Sub Delete(ByVal objTaxaAdquirentesInfo As TaxaAdquirentesInfo)

        Dim myTaxaAdquirentes As New TaxaAdquirentes()
        Try

            '//Efetua validações em TaxaAdquirentes
            ValidaDELETE(objTaxaAdquirentesInfo.Num_tad)

            '//Efetua delete em TaxaAdquirentes
            MyBase.Delete(objTaxaAdquirentesInfo)

            ' An empty set has no row to remove, and returning here also skips saving and
            ' restoring the position.
            If Me.RowCount = 0 Then
                Return
            End If

            ' FindByPrimaryKey moves the cursor, so the caller's position and filter are saved
            ' before the lookup and restored after it.
            Me.ArmazenarPosicaoEFiltro()

            ' Only Num_tad is copied, the single key field that GetPrimaryKeyFields declares.
            Dim objTaxaAdquirentesAUX As New TaxaAdquirentesInfo
            objTaxaAdquirentesAUX.Num_tad = objTaxaAdquirentesInfo.Num_tad

            Me.FindByPrimaryKey(objTaxaAdquirentesAUX)
            If Not Me.DefaultView.EOF Then
                ' Only the current row is deleted, and AcceptChanges is applied to that same row
                ' right after.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            Me.RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row the info comes
    ''' back holding only default values.
    ''' </summary>
    Public Function GetInfoData() As TaxaAdquirentesInfo

        Dim objTaxaAdquirentesInfo As New TaxaAdquirentesInfo()

        ' This branch is skipped when the view is at EOF or BOF, which ADO reports when there
        ' is no current row.
        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then

            objTaxaAdquirentesInfo.Num_tad = Me.Num_tad
            objTaxaAdquirentesInfo.CAPTarifa_tad = Me.CAPTarifa_tad
            objTaxaAdquirentesInfo.CodCategFinan_tad = Me.CodCategFinan_tad
            objTaxaAdquirentesInfo.CodBandeira_tad = Me.CodBandeira_tad
            objTaxaAdquirentesInfo.NumModalidade_tad = Me.NumModalidade_tad
            objTaxaAdquirentesInfo.NumAdq_tad = Me.NumAdq_tad
            ' A null NumParcelas_tad is not read, leaving the info's own default in place.
            If Not Me.IsColumnNull("NumParcelas_tad") Then
                objTaxaAdquirentesInfo.NumParcelas_tad = Me.NumParcelas_tad
            End If
            objTaxaAdquirentesInfo.Taxa_tad = Me.Taxa_tad
            objTaxaAdquirentesInfo.UsrCad_tad = Me.UsrCad_tad
            objTaxaAdquirentesInfo.DataCad_tad = Me.DataCad_tad
            objTaxaAdquirentesInfo.TipoMovimentacao_tad = Me.TipoMovimentacao_tad

        End If

        Return objTaxaAdquirentesInfo

    End Function

    ''' <summary>
    ''' Each property builds a new ADO parameter on every read, so no two commands share a Parameter
    ''' object. Names carry the @ prefix that GetInsertCommand and AddJoinCondition strip to get
    ''' column names. The size is the varchar length, and 0 for fixed-size types.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_tad As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_tad", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CAPTarifa_tad As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CAPTarifa_tad", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CodCategFinan_tad As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCategFinan_tad", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CodBandeira_tad As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodBandeira_tad", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumModalidade_tad As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumModalidade_tad", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumAdq_tad As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAdq_tad", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumParcelas_tad As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcelas_tad", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Taxa_tad As Parameter
            Get
                ' Taxa_tad alone is described by an ADO DataTypeEnum with two numbers, instead of
                ' a SqlDbType and a size.
                Return UAUADODBUtil.CriaADODBAParameter("@Taxa_tad", DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_tad As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_tad", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_tad As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_tad", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoMovimentacao_tad As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoMovimentacao_tad", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class

    '/// <summary>
    '/// ONLY Properties (Public Constants) for TaxaAdquirentes ColumnNames
    '/// </summary>
    <ComVisible(False)> Public Class ColumnNames

        ''' <summary>
        ''' Each constant equals its parameter name without the @. The insert column list and the
        ''' join dictionary keys depend on that match.
        ''' </summary>
        Public Const Num_tad As String = "Num_tad"
        Public Const CAPTarifa_tad As String = "CAPTarifa_tad"
        Public Const CodCategFinan_tad As String = "CodCategFinan_tad"
        Public Const CodBandeira_tad As String = "CodBandeira_tad"
        Public Const NumModalidade_tad As String = "NumModalidade_tad"
        Public Const NumAdq_tad As String = "NumAdq_tad"
        Public Const NumParcelas_tad As String = "NumParcelas_tad"
        Public Const Taxa_tad As String = "Taxa_tad"
        Public Const UsrCad_tad As String = "UsrCad_tad"
        Public Const DataCad_tad As String = "DataCad_tad"
        Public Const TipoMovimentacao_tad As String = "TipoMovimentacao_tad"

    End Class

    ''' <summary>
    ''' Instance properties returning the ColumnNames constants, for COM clients, which see instance
    ''' members but not Shared constants. ColumnNamesCOM hands out one cached instance of this
    ''' class.
    ''' </summary>
    <ComClass()> Public Class TaxaAdquirentesColumnNames

        Public ReadOnly Property Num_tad As String
            Get
                Return ColumnNames.Num_tad
            End Get
        End Property
        Public ReadOnly Property CAPTarifa_tad As String
            Get
                Return ColumnNames.CAPTarifa_tad
            End Get
        End Property
        Public ReadOnly Property CodCategFinan_tad As String
            Get
                Return ColumnNames.CodCategFinan_tad
            End Get
        End Property
        Public ReadOnly Property CodBandeira_tad As String
            Get
                Return ColumnNames.CodBandeira_tad
            End Get
        End Property
        Public ReadOnly Property NumModalidade_tad As String
            Get
                Return ColumnNames.NumModalidade_tad
            End Get
        End Property
        Public ReadOnly Property NumAdq_tad As String
            Get
                Return ColumnNames.NumAdq_tad
            End Get
        End Property
        Public ReadOnly Property NumParcelas_tad As String
            Get
                Return ColumnNames.NumParcelas_tad
            End Get
        End Property
        Public ReadOnly Property Taxa_tad As String
            Get
                Return ColumnNames.Taxa_tad
            End Get
        End Property
        Public ReadOnly Property UsrCad_tad As String
            Get
                Return ColumnNames.UsrCad_tad
            End Get
        End Property
        Public ReadOnly Property DataCad_tad As String
            Get
                Return ColumnNames.DataCad_tad
            End Get
        End Property
        Public ReadOnly Property TipoMovimentacao_tad As String
            Get
                Return ColumnNames.TipoMovimentacao_tad
            End Get
        End Property
    End Class

End Class
