' Keeps pending-event records in step between the database and a loaded row set. Insert and Alter
' run ValidaDados and then hand the record to the base entity. The key-based Delete builds a
' key-only EventoPendenteInfo and passes it to the record-based Delete. That overload deletes
' through the base class, then removes the same row from the loaded view, saving and later
' restoring the view's position and filter around the lookup. GetInfoData copies the current row
' into an EventoPendenteInfo, and the nested classes supply column names, typed ADODB parameters
' and Field holders for the same set of columns.
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _EventoPendente
  Inherits SqlClientEntity

  ''' <summary>
  ''' Shadows the base Insert with an overload that takes the typed record, so validation cannot be
  ''' skipped by callers that use this signature.
  ''' </summary>
  Public Overloads Sub Insert(objEventoPendenteInfo As EventoPendenteInfo)

    ' Catch followed by a bare Throw rethrows the same exception with its original stack, so this
    ' block adds no handling of its own.
    Try
      ' Validation runs first, so a record that ValidaDados rejects throws before anything reaches
      ' MyBase.Insert.
      ValidaDados(objEventoPendenteInfo)
      MyBase.Insert(objEventoPendenteInfo)
    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Same order as Insert: ValidaDados must pass before the base update is attempted, and a failure
  ''' leaves the stored row untouched.
  ''' </summary>
  Public Overloads Sub Alter(objEventoPendenteInfo As EventoPendenteInfo)

    Try
      ValidaDados(objEventoPendenteInfo)
      MyBase.Alter(objEventoPendenteInfo)
    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Both key parts are needed because the record is found by the pair CodEmp_evtp plus
  ''' NumSeq_evtp, not by either alone.
  ''' </summary>
  Public Overloads Sub Delete(CodEmp_evtp As Short, NumSeq_evtp As Long)

    Try
      ' An exception from this check stops the method before a record object is even built.
      ValidaDELETE(CodEmp_evtp, NumSeq_evtp)
      ' Only the two key fields are set. The record-based Delete reads nothing else from it, so
      ' the other properties can stay at their defaults.
      Dim item As New EventoPendenteInfo
      item.CodEmp_evtp = CodEmp_evtp
      item.NumSeq_evtp = NumSeq_evtp
      ' Overload resolution picks the EventoPendenteInfo version in this class, not MyBase.Delete,
      ' so ValidaDELETE runs a second time there and the loaded view is synced as well.
      Delete(item)
    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Removes the record from the database first and then from the locally loaded rows, so a later
  ''' read from this object does not still show the deleted event.
  ''' </summary>
  Public Overloads Sub Delete(objEventoPendenteInfo As EventoPendenteInfo)
    Dim objEventoPendente As EventoPendente
    objEventoPendente = New EventoPendente
    Try
      ' CShort narrows the stored company code to match ValidaDELETE's Short parameter. A value
      ' outside -32768..32767 throws OverflowException here, before any delete happens.
      ValidaDELETE(CShort(objEventoPendenteInfo.CodEmp_evtp), objEventoPendenteInfo.NumSeq_evtp)
      ' The database delete comes before the local cleanup. If it throws, the loaded view keeps
      ' the row and its current position and filter.
      MyBase.Delete(objEventoPendenteInfo)

      ' The local copy is touched only when rows are loaded. With zero rows there is nothing to
      ' remove, and position and filter are left alone.
      If Me.RowCount <> 0 Then
        ' FindByPrimaryKey moves the cursor and may change the filter, so both are saved here and
        ' put back at RestaurarPosicaoFiltro. There is no Finally, so an exception between these
        ' two calls leaves the view filtered on the deleted key.
        Me.ArmazenarPosicaoEFiltro()
        ' A separate criteria object carries just the key. The lookup matches on these two values
        ' and no other field of the caller's record.
        Dim objEventoPendenteCriteria As New EventoPendenteInfo
        objEventoPendenteCriteria.CodEmp_evtp = objEventoPendenteInfo.CodEmp_evtp
        objEventoPendenteCriteria.NumSeq_evtp = objEventoPendenteInfo.NumSeq_evtp
        ' Moves the view onto the loaded row with this key, if there is one. For example, company
        ' 1 with sequence 42 lands on that row, or on EOF when it was never loaded.
        MyBase.FindByPrimaryKey(objEventoPendenteCriteria)
        ' EOF means the deleted record was not among the loaded rows, so there is nothing local to
        ' remove.
        If Not Me.DefaultView.EOF Then
          ' Deletes the row the lookup positioned on. AcceptChanges then commits that removal in
          ' memory, since the database side was already handled by MyBase.Delete.
          Me.DefaultView.Delete()
          Me.AcceptChanges()
        End If
        ' Puts back the cursor and filter saved above, so a caller walking the rows continues from
        ' where it was.
        MyBase.RestaurarPosicaoFiltro()
      End If

    Catch ex As Exception
      Throw
    End Try

  End Sub

  Public Function GetInfoData() As EventoPendenteInfo
    Dim objEventoPendenteInfo As New EventoPendenteInfo
    ' EOF or BOF is true when the recordset has no current row. In that case a new, unfilled
    ' EventoPendenteInfo is returned instead of Nothing, so the return value alone does not tell
    ' a missing row from a row of defaults.
    If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
      ' The key columns and the other unguarded columns are read directly, so the code treats them
      ' as always having a value.
      objEventoPendenteInfo.CodEmp_evtp = Me.CodEmp_evtp
      objEventoPendenteInfo.NumSeq_evtp = Me.NumSeq_evtp
      ' Each nullable column is checked by its literal name before being read. When it is null,
      ' the Info property keeps whatever default EventoPendenteInfo gives it, so null and default
      ' cannot be told apart afterward.
      If Not IsColumnNull("NumLote_evtp") Then
        objEventoPendenteInfo.NumLote_evtp = Me.NumLote_evtp
      End If
      If Not IsColumnNull("ChaveAcesso_evtp") Then
        objEventoPendenteInfo.ChaveAcesso_evtp = Me.ChaveAcesso_evtp
      End If
      objEventoPendenteInfo.CodTipo_evtp = Me.CodTipo_evtp
      objEventoPendenteInfo.Situacao_evtp = Me.Situacao_evtp
      objEventoPendenteInfo.GrupoEvento_evtp = Me.GrupoEvento_evtp
      objEventoPendenteInfo.TipoEnvio_evtp = Me.TipoEnvio_evtp
      If Not IsColumnNull("ReciboEntrega_evtp") Then
        objEventoPendenteInfo.ReciboEntrega_evtp = Me.ReciboEntrega_evtp
      End If
      objEventoPendenteInfo.TipoAmbiente_evtp = Me.TipoAmbiente_evtp
      objEventoPendenteInfo.ProcEmissao_evtp = Me.ProcEmissao_evtp
      If Not IsColumnNull("VerProcEmissao_evtp") Then
        objEventoPendenteInfo.VerProcEmissao_evtp = Me.VerProcEmissao_evtp
      End If
      If Not IsColumnNull("CodResProc_evtp") Then
        objEventoPendenteInfo.CodResProc_evtp = Me.CodResProc_evtp
      End If
      ' DtCadastro_evtp is copied without a null check, unlike the other date columns
      ' DtEntrega_evtp and DtRetorno_evtp below.
      objEventoPendenteInfo.DtCadastro_evtp = Me.DtCadastro_evtp
      If Not IsColumnNull("DtEntrega_evtp") Then
        objEventoPendenteInfo.DtEntrega_evtp = Me.DtEntrega_evtp
      End If
      If Not IsColumnNull("DtRetorno_evtp") Then
        objEventoPendenteInfo.DtRetorno_evtp = Me.DtRetorno_evtp
      End If
      objEventoPendenteInfo.Retificacao_evtp = Me.Retificacao_evtp
      objEventoPendenteInfo.AcaoEvento_evtp = Me.AcaoEvento_evtp
      objEventoPendenteInfo.IdRegistro_evtp = Me.IdRegistro_evtp
      ' XMLEvento_evtp maps to the NText parameter, so this copy may carry a very large string
      ' into the Info object.
      If Not IsColumnNull("XMLEvento_evtp") Then
        objEventoPendenteInfo.XMLEvento_evtp = Me.XMLEvento_evtp
      End If
      objEventoPendenteInfo.UsrAlt_evtp = Me.UsrAlt_evtp
      If Not IsColumnNull("CodObr_evtp") Then
        objEventoPendenteInfo.CodObr_evtp = Me.CodObr_evtp
      End If
      If Not IsColumnNull("CodEmpEvtcRetif_evtp") Then
        objEventoPendenteInfo.CodEmpEvtcRetif_evtp = Me.CodEmpEvtcRetif_evtp
      End If
      If Not IsColumnNull("NumSeqEvtcRetif_evtp") Then
        objEventoPendenteInfo.NumSeqEvtcRetif_evtp = Me.NumSeqEvtcRetif_evtp
      End If
      If Not IsColumnNull("NumCapRH_evtp") Then
        objEventoPendenteInfo.NumCapRH_evtp = Me.NumCapRH_evtp
      End If
      If Not IsColumnNull("DataFolha_evtp") Then
        objEventoPendenteInfo.DataFolha_evtp = Me.DataFolha_evtp
      End If
      If Not IsColumnNull("VersaoLayout_evtp") Then
        objEventoPendenteInfo.VersaoLayout_evtp = Me.VersaoLayout_evtp
      End If
      If Not IsColumnNull("CodResposta_evtp") Then
        objEventoPendenteInfo.CodResposta_evtp = Me.CodResposta_evtp
      End If
      If Not IsColumnNull("DataInicio_evtp") Then
        objEventoPendenteInfo.DataInicio_evtp = Me.DataInicio_evtp
      End If
      If Not IsColumnNull("DataTermino_evtp") Then
        objEventoPendenteInfo.DataTermino_evtp = Me.DataTermino_evtp
      End If
      If Not IsColumnNull("ReciboManual_evtp") Then
        objEventoPendenteInfo.ReciboManual_evtp = Me.ReciboManual_evtp
      End If
    End If
    ' The same object is returned on both paths. It is filled only when the view has a current
    ' row.
    Return objEventoPendenteInfo
  End Function

  ''' <summary>
  ''' Compile-time string constants for column names, usable in Select Case and attributes.
  ''' ComVisible(False) keeps them out of COM, and EventoPendenteColumnNames offers the same names
  ''' there. Each constant must match the literal passed to IsColumnNull in GetInfoData.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class ColumnNames
    Public Const CodEmp_evtp As String = "CodEmp_evtp"
    Public Const NumSeq_evtp As String = "NumSeq_evtp"
    Public Const NumLote_evtp As String = "NumLote_evtp"
    Public Const ChaveAcesso_evtp As String = "ChaveAcesso_evtp"
    Public Const CodTipo_evtp As String = "CodTipo_evtp"
    Public Const Situacao_evtp As String = "Situacao_evtp"
    Public Const GrupoEvento_evtp As String = "GrupoEvento_evtp"
    Public Const TipoEnvio_evtp As String = "TipoEnvio_evtp"
    Public Const ReciboEntrega_evtp As String = "ReciboEntrega_evtp"
    Public Const TipoAmbiente_evtp As String = "TipoAmbiente_evtp"
    Public Const ProcEmissao_evtp As String = "ProcEmissao_evtp"
    Public Const VerProcEmissao_evtp As String = "VerProcEmissao_evtp"
    Public Const CodResProc_evtp As String = "CodResProc_evtp"
    Public Const DtCadastro_evtp As String = "DtCadastro_evtp"
    Public Const DtEntrega_evtp As String = "DtEntrega_evtp"
    Public Const DtRetorno_evtp As String = "DtRetorno_evtp"
    Public Const Retificacao_evtp As String = "Retificacao_evtp"
    Public Const AcaoEvento_evtp As String = "AcaoEvento_evtp"
    Public Const IdRegistro_evtp As String = "IdRegistro_evtp"
    Public Const XMLEvento_evtp As String = "XMLEvento_evtp"
    Public Const UsrAlt_evtp As String = "UsrAlt_evtp"
    Public Const CodObr_evtp As String = "CodObr_evtp"
    Public Const CodEmpEvtcRetif_evtp As String = "CodEmpEvtcRetif_evtp"
    Public Const NumSeqEvtcRetif_evtp As String = "NumSeqEvtcRetif_evtp"
    Public Const NumCapRH_evtp As String = "NumCapRH_evtp"
    Public Const DataFolha_evtp As String = "DataFolha_evtp"
    Public Const VersaoLayout_evtp As String = "VersaoLayout_evtp"
    Public Const CodResposta_evtp As String = "CodResposta_evtp"
    Public Const DataInicio_evtp As String = "DataInicio_evtp"
    Public Const DataTermino_evtp As String = "DataTermino_evtp"
    Public Const ReciboManual_evtp As String = "ReciboManual_evtp"
  End Class

  ''' <summary>
  ''' Each property calls CriaADODBAParameter on every read and keeps no instance in a field. The
  ''' size argument is a length only for VarChar and NText; fixed-size types pass 0.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class Parameters
    Public Shared ReadOnly Property CodEmp_evtp As UAUADODB.Parameter
      Get
        ' The parameter is typed Int, which holds wider values than the Short that Delete and
        ' ValidaDELETE accept for the same column.
        Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_evtp", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property NumSeq_evtp As UAUADODB.Parameter
      Get
        ' BigInt lines up with the Long NumSeq_evtp taken by Delete, so the full range of the key
        ' fits.
        Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_evtp", SqlDbType.BigInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property NumLote_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumLote_evtp", SqlDbType.BigInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property ChaveAcesso_evtp As UAUADODB.Parameter
      Get
        ' A value longer than 36 characters does not fit the declared VarChar size of this
        ' parameter.
        Return UAUADODBUtil.CriaADODBAParameter("@ChaveAcesso_evtp", SqlDbType.VarChar, 36)
      End Get
    End Property

    Public Shared ReadOnly Property CodTipo_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CodTipo_evtp", SqlDbType.VarChar, 5)
      End Get
    End Property

    Public Shared ReadOnly Property Situacao_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Situacao_evtp", SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property GrupoEvento_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@GrupoEvento_evtp", SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property TipoEnvio_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@TipoEnvio_evtp", SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property ReciboEntrega_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@ReciboEntrega_evtp", SqlDbType.VarChar, 40)
      End Get
    End Property

    Public Shared ReadOnly Property TipoAmbiente_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@TipoAmbiente_evtp", SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property ProcEmissao_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@ProcEmissao_evtp", SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property VerProcEmissao_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@VerProcEmissao_evtp", SqlDbType.VarChar, 20)
      End Get
    End Property

    Public Shared ReadOnly Property CodResProc_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CodResProc_evtp", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DtCadastro_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DtCadastro_evtp", SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DtEntrega_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DtEntrega_evtp", SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DtRetorno_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DtRetorno_evtp", SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Retificacao_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Retificacao_evtp", SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property AcaoEvento_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@AcaoEvento_evtp", SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property IdRegistro_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@IdRegistro_evtp", SqlDbType.VarChar, 40)
      End Get
    End Property

    Public Shared ReadOnly Property XMLEvento_evtp As UAUADODB.Parameter
      Get
        ' 1073741823 is 2^30 − 1, the largest character count an NText value can hold, so no
        ' practical length limit is set here.
        Return UAUADODBUtil.CriaADODBAParameter("@XMLEvento_evtp", SqlDbType.NText, 1073741823)
      End Get
    End Property

    Public Shared ReadOnly Property UsrAlt_evtp As UAUADODB.Parameter
      Get
        ' UsrAlt_evtp is the only VarChar sized 8, the smallest text limit in this set apart from
        ' the 5-character codes.
        Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_evtp", SqlDbType.VarChar, 8)
      End Get
    End Property

    Public Shared ReadOnly Property CodObr_evtp As UAUADODB.Parameter
      Get
        ' CodObr_evtp has the same VarChar 5 size as CodTipo_evtp.
        Return UAUADODBUtil.CriaADODBAParameter("@CodObr_evtp", SqlDbType.VarChar, 5)
      End Get
    End Property

    Public Shared ReadOnly Property CodEmpEvtcRetif_evtp As UAUADODB.Parameter
      Get
        ' CodEmpEvtcRetif_evtp and NumSeqEvtcRetif_evtp use the same Int and BigInt pair as the
        ' primary key columns CodEmp_evtp and NumSeq_evtp.
        Return UAUADODBUtil.CriaADODBAParameter("@CodEmpEvtcRetif_evtp", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property NumSeqEvtcRetif_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumSeqEvtcRetif_evtp", SqlDbType.BigInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property NumCapRH_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_evtp", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DataFolha_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_evtp", SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property VersaoLayout_evtp As UAUADODB.Parameter
      Get
        ' VersaoLayout_evtp is stored as text of up to 10 characters rather than as a number.
        Return UAUADODBUtil.CriaADODBAParameter("@VersaoLayout_evtp", SqlDbType.VarChar, 10)
      End Get
    End Property

    Public Shared ReadOnly Property CodResposta_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CodResposta_evtp", SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DataInicio_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_evtp", SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property DataTermino_evtp As UAUADODB.Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_evtp", SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property ReciboManual_evtp As UAUADODB.Parameter
      Get
        ' ReciboManual_evtp has the same VarChar 40 size as ReciboEntrega_evtp and
        ' IdRegistro_evtp.
        Return UAUADODBUtil.CriaADODBAParameter("@ReciboManual_evtp", SqlDbType.VarChar, 40)
      End Get
    End Property
  End Class

  ''' <summary>
  ''' ComClass turns the instance properties into a COM interface. Each property returns the same
  ''' text as the matching ColumnNames constant, so a column rename must change both classes and the
  ''' IsColumnNull literals.
  ''' </summary>
  <Microsoft.VisualBasic.ComClass>
  Public Class EventoPendenteColumnNames

    ''' <summary>
    ''' The returned string is fixed. It equals the property name and the database column name.
    ''' </summary>
    Public ReadOnly Property CodEmp_evtp As String
      Get
        Return "CodEmp_evtp"
      End Get
    End Property

    Public ReadOnly Property NumSeq_evtp As String
      Get
        Return "NumSeq_evtp"
      End Get
    End Property

    Public ReadOnly Property NumLote_evtp As String
      Get
        Return "NumLote_evtp"
      End Get
    End Property

    Public ReadOnly Property ChaveAcesso_evtp As String
      Get
        Return "ChaveAcesso_evtp"
      End Get
    End Property

    Public ReadOnly Property CodTipo_evtp As String
      Get
        Return "CodTipo_evtp"
      End Get
    End Property

    Public ReadOnly Property Situacao_evtp As String
      Get
        Return "Situacao_evtp"
      End Get
    End Property

    Public ReadOnly Property GrupoEvento_evtp As String
      Get
        Return "GrupoEvento_evtp"
      End Get
    End Property

    Public ReadOnly Property TipoEnvio_evtp As String
      Get
        Return "TipoEnvio_evtp"
      End Get
    End Property

    Public ReadOnly Property ReciboEntrega_evtp As String
      Get
        Return "ReciboEntrega_evtp"
      End Get
    End Property

    Public ReadOnly Property TipoAmbiente_evtp As String
      Get
        Return "TipoAmbiente_evtp"
      End Get
    End Property

    Public ReadOnly Property ProcEmissao_evtp As String
      Get
        Return "ProcEmissao_evtp"
      End Get
    End Property

    Public ReadOnly Property VerProcEmissao_evtp As String
      Get
        Return "VerProcEmissao_evtp"
      End Get
    End Property

    Public ReadOnly Property CodResProc_evtp As String
      Get
        Return "CodResProc_evtp"
      End Get
    End Property

    Public ReadOnly Property DtCadastro_evtp As String
      Get
        Return "DtCadastro_evtp"
      End Get
    End Property

    Public ReadOnly Property DtEntrega_evtp As String
      Get
        Return "DtEntrega_evtp"
      End Get
    End Property

    Public ReadOnly Property DtRetorno_evtp As String
      Get
        Return "DtRetorno_evtp"
      End Get
    End Property

    Public ReadOnly Property Retificacao_evtp As String
      Get
        Return "Retificacao_evtp"
      End Get
    End Property

    Public ReadOnly Property AcaoEvento_evtp As String
      Get
        Return "AcaoEvento_evtp"
      End Get
    End Property

    Public ReadOnly Property IdRegistro_evtp As String
      Get
        Return "IdRegistro_evtp"
      End Get
    End Property

    Public ReadOnly Property XMLEvento_evtp As String
      Get
        Return "XMLEvento_evtp"
      End Get
    End Property

    Public ReadOnly Property UsrAlt_evtp As String
      Get
        Return "UsrAlt_evtp"
      End Get
    End Property

    Public ReadOnly Property CodObr_evtp As String
      Get
        Return "CodObr_evtp"
      End Get
    End Property

    Public ReadOnly Property CodEmpEvtcRetif_evtp As String
      Get
        Return "CodEmpEvtcRetif_evtp"
      End Get
    End Property

    Public ReadOnly Property NumSeqEvtcRetif_evtp As String
      Get
        Return "NumSeqEvtcRetif_evtp"
      End Get
    End Property

    Public ReadOnly Property NumCapRH_evtp As String
      Get
        Return "NumCapRH_evtp"
      End Get
    End Property

    Public ReadOnly Property DataFolha_evtp As String
      Get
        Return "DataFolha_evtp"
      End Get
    End Property

    Public ReadOnly Property VersaoLayout_evtp As String
      Get
        Return "VersaoLayout_evtp"
      End Get
    End Property

    Public ReadOnly Property CodResposta_evtp As String
      Get
        Return "CodResposta_evtp"
      End Get
    End Property

    Public ReadOnly Property DataInicio_evtp As String
      Get
        Return "DataInicio_evtp"
      End Get
    End Property

    Public ReadOnly Property DataTermino_evtp As String
      Get
        Return "DataTermino_evtp"
      End Get
    End Property

    Public ReadOnly Property ReciboManual_evtp As String
      Get
        Return "ReciboManual_evtp"
      End Get
    End Property
  End Class

  Partial Private Class MyFields

    ''' <summary>
    ''' Each field holds an ADODB Field reference for one column and starts as Nothing until a
    ''' caller assigns it through its property.
    ''' </summary>
    Private _CodEmp_evtp As UAUADODB.Field
    Private _NumSeq_evtp As UAUADODB.Field
    Private _NumLote_evtp As UAUADODB.Field
    Private _ChaveAcesso_evtp As UAUADODB.Field
    Private _CodTipo_evtp As UAUADODB.Field
    Private _Situacao_evtp As UAUADODB.Field
    Private _GrupoEvento_evtp As UAUADODB.Field
    Private _TipoEnvio_evtp As UAUADODB.Field
    Private _ReciboEntrega_evtp As UAUADODB.Field
    Private _TipoAmbiente_evtp As UAUADODB.Field
    Private _ProcEmissao_evtp As UAUADODB.Field
    Private _VerProcEmissao_evtp As UAUADODB.Field
    Private _CodResProc_evtp As UAUADODB.Field
    Private _DtCadastro_evtp As UAUADODB.Field
    Private _DtEntrega_evtp As UAUADODB.Field
    Private _DtRetorno_evtp As UAUADODB.Field
    Private _Retificacao_evtp As UAUADODB.Field
    Private _AcaoEvento_evtp As UAUADODB.Field
    Private _IdRegistro_evtp As UAUADODB.Field
    Private _XMLEvento_evtp As UAUADODB.Field
    Private _UsrAlt_evtp As UAUADODB.Field
    Private _CodObr_evtp As UAUADODB.Field
    Private _CodEmpEvtcRetif_evtp As UAUADODB.Field
    Private _NumSeqEvtcRetif_evtp As UAUADODB.Field
    Private _NumCapRH_evtp As UAUADODB.Field
    Private _DataFolha_evtp As UAUADODB.Field
    Private _VersaoLayout_evtp As UAUADODB.Field
    Private _CodResposta_evtp As UAUADODB.Field
    Private _DataInicio_evtp As UAUADODB.Field
    Private _DataTermino_evtp As UAUADODB.Field
    Private _ReciboManual_evtp As UAUADODB.Field

    ''' <summary>
    ''' Plain get and set with no checks, so any Field, or Nothing, can be stored and read back
    ''' unchanged.
    ''' </summary>
    Public Property CodEmp_evtp As UAUADODB.Field
      Get
        Return _CodEmp_evtp
      End Get
      Set(value As UAUADODB.Field)
        _CodEmp_evtp = value
      End Set
    End Property

    ''' <summary>
    ''' The Field for the second key column is kept separately from CodEmp_evtp, matching the
    ''' two-part key that Delete and FindByPrimaryKey use.
    ''' </summary>
    Public Property NumSeq_evtp As UAUADODB.Field
      Get
        Return _NumSeq_evtp
      End Get
      Set(value As UAUADODB.Field)
        _NumSeq_evtp = value
      End Set
    End Property

    ''' <summary>
    ''' NumLote_evtp is a nullable column in GetInfoData, so code reading the value through this
    ''' Field may find it null.
    ''' </summary>
    Public Property NumLote_evtp As UAUADODB.Field
      Get
        Return _NumLote_evtp
      End Get
      Set(value As UAUADODB.Field)
        _NumLote_evtp = value
      End Set
    End Property

    ''' <summary>
    ''' Stores the Field for ChaveAcesso_evtp, which GetInfoData also treats as nullable and whose
    ''' parameter is VarChar 36.
    ''' </summary>
    Public Property ChaveAcesso_evtp As UAUADODB.Field
      Get
        Return _ChaveAcesso_evtp
      End Get
      Set(value As UAUADODB.Field)
        _ChaveAcesso_evtp = value
      End Set
    End Property
  End Class
End Class
