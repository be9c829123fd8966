' Keeps Parc_Proc records in step between a caller's Parc_ProcInfo object and the entity's loaded
' recordset, on top of the SqlClientEntity base class. AddNew writes an info object into the local
' recordset: it either overwrites the row that has the same four key fields (Empresa_proc,
' Obra_Proc, Num_Proc, NumParc_Proc) or appends a new row. Insert and Alter pass the object on to
' the base class. Both Delete overloads work from the key: the key-only overload builds an info
' object and forwards it to the other overload. That overload deletes through the base class and
' then removes the matching row from the loaded recordset, keeping the caller's position and
' filter. Every public entry point calls ValidaDados or ValidaDELETE first, so an exception from
' validation stops the operation before any row changes; every catch block only rethrows.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DVO
Imports UAUADODB
#Region "Parc_Proc"

Partial Public MustInherit Class _Parc_Proc
  Inherits SqlClientEntity

#Region "Declaração de Campos"

#Region "Empresa_proc"
#If False Then
  ''' <summary>
  ''' #If False keeps this declaration out of compilation, so it declares nothing at build time; the
  ''' same holds for every property in this region, and the assignments in AddNew bind to whatever
  ''' member carries the name in the compiled class hierarchy.
  ''' </summary>
  Public Overridable Property Empresa_proc() As Int16
#End If


#End Region

#Region "Obra_Proc"
#If False Then
  Public Overridable Property Obra_Proc() As String
#End If


#End Region

#Region "Num_Proc"
#If False Then
  Public Overridable Property Num_Proc() As Integer
#End If


#End Region

#Region "NumParc_Proc"
#If False Then
  Public Overridable Property NumParc_Proc() As Int16
#End If


#End Region

#Region "DtVencParc_Proc"
#If False Then
  Public Overridable Property DtVencParc_Proc() As Date
#End If


#End Region

#Region "DtPagParc_Proc"
#If False Then
  Public Overridable Property DtPagParc_Proc() As Date
#End If


#End Region

#Region "ValorParc_Proc"
#If False Then
  Public Overridable Property ValorParc_Proc() As Double
#End If


#End Region

#Region "ProvParc_Proc"
#If False Then
  Public Overridable Property ProvParc_Proc() As Byte
#End If


#End Region

#Region "VlDocFisc_Proc"
#If False Then
  Public Overridable Property VlDocFisc_Proc() As Double
#End If


#End Region

#Region "StatusParc_proc"
#If False Then
  Public Overridable Property StatusParc_proc() As Byte
#End If


#End Region

#Region "BanContParc_proc"
#If False Then
  Public Overridable Property BanContParc_proc() As Int16
#End If


#End Region

#Region "Conta_Proc"
#If False Then
  Public Overridable Property Conta_Proc() As String
#End If


#End Region

#Region "TipopagParc_proc"
#If False Then
  Public Overridable Property TipopagParc_proc() As String
#End If


#End Region

#Region "PrioParc_Proc"
#If False Then
  Public Overridable Property PrioParc_Proc() As Byte
#End If


#End Region

#Region "UsrConfDt_Proc"
#If False Then
  Public Overridable Property UsrConfDt_Proc() As String
#End If


#End Region

#Region "UsrConfVl_Proc"
#If False Then
  Public Overridable Property UsrConfVl_Proc() As String
#End If


#End Region

#Region "UsrConfQdade_Proc"
#If False Then
  Public Overridable Property UsrConfQdade_Proc() As String
#End If


#End Region

#Region "UsrConfEmiss_Proc"
#If False Then
  Public Overridable Property UsrConfEmiss_Proc() As String
#End If


#End Region

#Region "Conf_Proc"
#If False Then
  Public Overridable Property Conf_Proc() As String
#End If


#End Region

#Region "ConfEmissao_Proc"
#If False Then
  Public Overridable Property ConfEmissao_Proc() As Byte
#End If


#End Region

#Region "TipoChq_Proc"
#If False Then
  Public Overridable Property TipoChq_Proc() As String
#End If


#End Region

#Region "ChqNome_Proc"
#If False Then
  Public Overridable Property ChqNome_Proc() As String
#End If


#End Region

#Region "AcrescParc_Proc"
#If False Then
  Public Overridable Property AcrescParc_Proc() As Double
#End If


#End Region

#Region "DescParc_Proc"
#If False Then
  Public Overridable Property DescParc_Proc() As Double
#End If


#End Region

#Region "DocEntreg_Proc"
#If False Then
  Public Overridable Property DocEntreg_Proc() As Byte
#End If


#End Region

#Region "DataConfDt_Proc"
#If False Then
  Public Overridable Property DataConfDt_Proc() As Date
#End If


#End Region

#Region "DataConfVl_Proc"
#If False Then
  Public Overridable Property DataConfVl_Proc() As Date
#End If


#End Region

#Region "DataConfQdade_Proc"
#If False Then
  Public Overridable Property DataConfQdade_Proc() As Date
#End If


#End Region

#Region "CodigoBarra_Proc"
#If False Then
  Public Overridable Property CodigoBarra_Proc() As String
#End If


#End Region

#Region "StatusBoleto_Proc"
#If False Then
  Public Overridable Property StatusBoleto_Proc() As Byte
#End If


#End Region

#Region "Grupo_Proc"
#If False Then
  Public Overridable Property Grupo_Proc() As String
#End If


#End Region

#Region "DocFiscal_Proc"
#If False Then
  Public Overridable Property DocFiscal_Proc() As String
#End If


#End Region

#Region "ObsPag_Proc"
#If False Then
  Public Overridable Property ObsPag_Proc() As String
#End If


#End Region

#Region "ObsEntreg_Proc"
#If False Then
  Public Overridable Property ObsEntreg_Proc() As String
#End If


#End Region

#Region "DtDocFisc_Proc"
#If False Then
  Public Overridable Property DtDocFisc_Proc() As Date
#End If


#End Region

#Region "DtEnvio_Proc"
#If False Then
  Public Overridable Property DtEnvio_Proc() As Date
#End If


#End Region

#Region "AgCedente_Proc"
#If False Then
  Public Overridable Property AgCedente_Proc() As String
#End If


#End Region

#Region "CodigoCedente_Proc"
#If False Then
  Public Overridable Property CodigoCedente_Proc() As String
#End If


#End Region

#Region "NossoNumero_Proc"
#If False Then
  Public Overridable Property NossoNumero_Proc() As String
#End If


#End Region

#Region "ObraFisc_Proc"
#If False Then
  Public Overridable Property ObraFisc_Proc() As String
#End If


#End Region

#Region "EndEntr_Proc"
#If False Then
  Public Overridable Property EndEntr_Proc() As String
#End If


#End Region

#Region "EndPag_Proc"
#If False Then
  Public Overridable Property EndPag_Proc() As String
#End If


#End Region

#Region "NumReg_Proc"
#If False Then
  Public Overridable Property NumReg_Proc() As Int16
#End If


#End Region

#Region "HistLanc_Proc"
#If False Then
  Public Overridable Property HistLanc_Proc() As String
#End If


#End Region

#Region "CategMovFin_Proc"
#If False Then
  Public Overridable Property CategMovFin_Proc() As String
#End If


#End Region

#Region "HistLancPago_Proc"
#If False Then
  Public Overridable Property HistLancPago_Proc() As String
#End If


#End Region

#Region "ConvenioConta_Proc"
#If False Then
  Public Overridable Property ConvenioConta_Proc() As String
#End If


#End Region

#Region "DataAprovEmissao_proc"
#If False Then
  Public Overridable Property DataAprovEmissao_proc() As Date
#End If


#End Region

#Region "UsrAprovEmissao_proc"
#If False Then
  Public Overridable Property UsrAprovEmissao_proc() As String
#End If


#End Region

#Region "DataInicioCorrecao_Proc"
#If False Then
  Public Overridable Property DataInicioCorrecao_Proc() As Date
#End If


#End Region

#Region "IndiceReajuste_proc"
#If False Then
  Public Overridable Property IndiceReajuste_proc() As String
#End If


#End Region

#Region "EnviadoComoRiscoSacado_proc"
#If False Then
  ''' <summary>
  ''' Unlike the other flag-like columns in this list, which are Byte, this one is typed Boolean, so
  ''' AddNew copies a True/False value rather than a small number.
  ''' </summary>
  Public Overridable Property EnviadoComoRiscoSacado_proc() As Boolean
#End If


#End Region

#Region "CodPesNovoBeneficiario_proc"
#If False Then
  Public Overridable Property CodPesNovoBeneficiario_proc() As Integer
#End If


#End Region

#Region "PixCopiaCola_Proc"
#If False Then
  Public Overridable Property PixCopiaCola_Proc() As String
#End If


#End Region

#Region "PixTxid_Proc"
#If False Then
  Public Overridable Property PixTxid_Proc() As String
#End If


#End Region

#End Region

#Region "AddNew"
  ''' <summary>
  ''' Copies every column of the info object into the current row of the loaded recordset, either
  ''' updating an existing row or adding a new one. It only changes the local recordset; nothing
  ''' here sends the row to the database, which is left to whatever save call follows. Callers must
  ''' fill the four key fields, because they are copied without a null check and FindByPrimaryKey
  ''' locates the row by them.
  ''' </summary>
  Public Overloads Sub AddNew(ByVal objParc_ProcInfo As Parc_ProcInfo)
    Try

      '------------------------------------------
      ' Validação dos dados
      '------------------------------------------
      ValidaDados(objParc_ProcInfo)

      '------------------------------------------
      ' Recupera Struct com os dados
      '------------------------------------------
      If RowCount <> 0 Then
        ' With rows loaded, a search runs first so the same key is never added twice. For example,
        ' if the recordset holds three rows and one matches (Empresa_proc 1, Num_Proc 10,
        ' NumParc_Proc 2, same Obra_Proc), the cursor lands on it, EOF is False, and the
        ' assignments below overwrite that row in place.
        FindByPrimaryKey(objParc_ProcInfo)
        'Se não encontar registro inclui um novo
        If CType(DefaultView, RecordsetClass).EOF Then
          ' EOF after the search means no row has this key, so a blank row is appended and becomes
          ' the current row for the assignments that follow.
          MyBase.AddNew()
        End If
      Else
        ' With an empty recordset there is nothing to search, so a new row is always added; this
        ' also avoids calling FindByPrimaryKey on a recordset with no rows.
        MyBase.AddNew()
      End If

      '------------------------------------------
      ' Adiciona os dados
      '------------------------------------------
      Empresa_proc = objParc_ProcInfo.Empresa_proc
      ' Key columns are assigned directly, with no IsColumnNull test, so they can never be left
      ' null by this method; changing a key value here on an existing row would move that row to a
      ' different key.
      Obra_Proc = objParc_ProcInfo.Obra_Proc
      Num_Proc = objParc_ProcInfo.Num_Proc
      NumParc_Proc = objParc_ProcInfo.NumParc_Proc

      ' Each optional column follows the same pattern: if the info object flags the column as
      ' null, the row's column is set to null instead of copying a default value. For example, an
      ' unpaid installment whose DtPagParc_Proc is flagged null stores null rather than an empty
      ' date. When a new column is added to the class, it needs its own block here or it stays
      ' untouched on existing rows.
      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().DtVencParc_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().DtVencParc_Proc)
      Else
        ' The value is copied only when the source column is not null, so the typed property
        ' getter is never read for a null column.
        DtVencParc_Proc = objParc_ProcInfo.DtVencParc_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().DtPagParc_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().DtPagParc_Proc)
      Else
        DtPagParc_Proc = objParc_ProcInfo.DtPagParc_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().ValorParc_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().ValorParc_Proc)
      Else
        ValorParc_Proc = objParc_ProcInfo.ValorParc_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().ProvParc_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().ProvParc_Proc)
      Else
        ProvParc_Proc = objParc_ProcInfo.ProvParc_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().VlDocFisc_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().VlDocFisc_Proc)
      Else
        VlDocFisc_Proc = objParc_ProcInfo.VlDocFisc_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().StatusParc_proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().StatusParc_proc)
      Else
        StatusParc_proc = objParc_ProcInfo.StatusParc_proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().BanContParc_proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().BanContParc_proc)
      Else
        BanContParc_proc = objParc_ProcInfo.BanContParc_proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().Conta_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().Conta_Proc)
      Else
        Conta_Proc = objParc_ProcInfo.Conta_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().TipopagParc_proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().TipopagParc_proc)
      Else
        TipopagParc_proc = objParc_ProcInfo.TipopagParc_proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().PrioParc_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().PrioParc_Proc)
      Else
        PrioParc_Proc = objParc_ProcInfo.PrioParc_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().UsrConfDt_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().UsrConfDt_Proc)
      Else
        UsrConfDt_Proc = objParc_ProcInfo.UsrConfDt_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().UsrConfVl_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().UsrConfVl_Proc)
      Else
        UsrConfVl_Proc = objParc_ProcInfo.UsrConfVl_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().UsrConfQdade_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().UsrConfQdade_Proc)
      Else
        UsrConfQdade_Proc = objParc_ProcInfo.UsrConfQdade_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().UsrConfEmiss_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().UsrConfEmiss_Proc)
      Else
        UsrConfEmiss_Proc = objParc_ProcInfo.UsrConfEmiss_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().Conf_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().Conf_Proc)
      Else
        Conf_Proc = objParc_ProcInfo.Conf_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().ConfEmissao_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().ConfEmissao_Proc)
      Else
        ConfEmissao_Proc = objParc_ProcInfo.ConfEmissao_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().TipoChq_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().TipoChq_Proc)
      Else
        TipoChq_Proc = objParc_ProcInfo.TipoChq_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().ChqNome_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().ChqNome_Proc)
      Else
        ChqNome_Proc = objParc_ProcInfo.ChqNome_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().AcrescParc_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().AcrescParc_Proc)
      Else
        AcrescParc_Proc = objParc_ProcInfo.AcrescParc_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().DescParc_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().DescParc_Proc)
      Else
        DescParc_Proc = objParc_ProcInfo.DescParc_Proc
      End If

      ' DocEntreg_Proc is the only non-key column copied without the null check, so a null in the
      ' info object is not passed on as null; whatever the getter returns is stored instead.
      DocEntreg_Proc = objParc_ProcInfo.DocEntreg_Proc

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().DataConfDt_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().DataConfDt_Proc)
      Else
        DataConfDt_Proc = objParc_ProcInfo.DataConfDt_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().DataConfVl_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().DataConfVl_Proc)
      Else
        DataConfVl_Proc = objParc_ProcInfo.DataConfVl_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().DataConfQdade_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().DataConfQdade_Proc)
      Else
        DataConfQdade_Proc = objParc_ProcInfo.DataConfQdade_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().CodigoBarra_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().CodigoBarra_Proc)
      Else
        CodigoBarra_Proc = objParc_ProcInfo.CodigoBarra_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().StatusBoleto_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().StatusBoleto_Proc)
      Else
        StatusBoleto_Proc = objParc_ProcInfo.StatusBoleto_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().Grupo_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().Grupo_Proc)
      Else
        Grupo_Proc = objParc_ProcInfo.Grupo_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().DocFiscal_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().DocFiscal_Proc)
      Else
        DocFiscal_Proc = objParc_ProcInfo.DocFiscal_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().ObsPag_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().ObsPag_Proc)
      Else
        ObsPag_Proc = objParc_ProcInfo.ObsPag_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().ObsEntreg_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().ObsEntreg_Proc)
      Else
        ObsEntreg_Proc = objParc_ProcInfo.ObsEntreg_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().DtDocFisc_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().DtDocFisc_Proc)
      Else
        DtDocFisc_Proc = objParc_ProcInfo.DtDocFisc_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().DtEnvio_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().DtEnvio_Proc)
      Else
        DtEnvio_Proc = objParc_ProcInfo.DtEnvio_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().AgCedente_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().AgCedente_Proc)
      Else
        AgCedente_Proc = objParc_ProcInfo.AgCedente_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().CodigoCedente_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().CodigoCedente_Proc)
      Else
        CodigoCedente_Proc = objParc_ProcInfo.CodigoCedente_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().NossoNumero_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().NossoNumero_Proc)
      Else
        NossoNumero_Proc = objParc_ProcInfo.NossoNumero_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().ObraFisc_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().ObraFisc_Proc)
      Else
        ObraFisc_Proc = objParc_ProcInfo.ObraFisc_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().EndEntr_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().EndEntr_Proc)
      Else
        EndEntr_Proc = objParc_ProcInfo.EndEntr_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().EndPag_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().EndPag_Proc)
      Else
        EndPag_Proc = objParc_ProcInfo.EndPag_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().NumReg_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().NumReg_Proc)
      Else
        NumReg_Proc = objParc_ProcInfo.NumReg_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().HistLanc_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().HistLanc_Proc)
      Else
        HistLanc_Proc = objParc_ProcInfo.HistLanc_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().CategMovFin_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().CategMovFin_Proc)
      Else
        CategMovFin_Proc = objParc_ProcInfo.CategMovFin_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().HistLancPago_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().HistLancPago_Proc)
      Else
        HistLancPago_Proc = objParc_ProcInfo.HistLancPago_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().ConvenioConta_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().ConvenioConta_Proc)
      Else
        ConvenioConta_Proc = objParc_ProcInfo.ConvenioConta_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().DataAprovEmissao_proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().DataAprovEmissao_proc)
      Else
        DataAprovEmissao_proc = objParc_ProcInfo.DataAprovEmissao_proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().UsrAprovEmissao_proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().UsrAprovEmissao_proc)
      Else
        UsrAprovEmissao_proc = objParc_ProcInfo.UsrAprovEmissao_proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().DataInicioCorrecao_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().DataInicioCorrecao_Proc)
      Else
        DataInicioCorrecao_Proc = objParc_ProcInfo.DataInicioCorrecao_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().IndiceReajuste_proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().IndiceReajuste_proc)
      Else
        IndiceReajuste_proc = objParc_ProcInfo.IndiceReajuste_proc
      End If

      ' Same null-or-copy rule as the other columns, so a row can hold null here as well as True
      ' or False.
      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().EnviadoComoRiscoSacado_proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().EnviadoComoRiscoSacado_proc)
      Else
        EnviadoComoRiscoSacado_proc = objParc_ProcInfo.EnviadoComoRiscoSacado_proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().CodPesNovoBeneficiario_proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().CodPesNovoBeneficiario_proc)
      Else
        CodPesNovoBeneficiario_proc = objParc_ProcInfo.CodPesNovoBeneficiario_proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().PixCopiaCola_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().PixCopiaCola_Proc)
      Else
        PixCopiaCola_Proc = objParc_ProcInfo.PixCopiaCola_Proc
      End If

      If objParc_ProcInfo.IsColumnNull(objParc_ProcInfo.ColumnNames().PixTxid_Proc) Then
        SetColumnNull(objParc_ProcInfo.ColumnNames().PixTxid_Proc)
      Else
        PixTxid_Proc = objParc_ProcInfo.PixTxid_Proc
      End If

    Catch ex As Exception
      ' A bare Throw rethrows the original exception with its stack trace intact; the Try block
      ' adds no handling of its own.
      Throw
    End Try
  End Sub
#End Region

#Region "Insert"
  ''' <summary>
  ''' Validates the object and then passes it whole to the base class Insert. Unlike AddNew, it
  ''' neither searches nor touches the loaded recordset here, so a duplicate key is left for the
  ''' base class or the database to reject.
  ''' </summary>
  Public Sub Insert(ByVal objParc_ProcInfo As Parc_ProcInfo)
    Try
      '------------------------------------------
      ' Validação dos dados
      '------------------------------------------
      ValidaDados(objParc_ProcInfo)

      '--------------------------------------------------------------------------------------------------
      'Chama o Insert da DAL
      '--------------------------------------------------------------------------------------------------
      MyBase.Insert(objParc_ProcInfo)
    Catch ex As Exception
      ' Rethrows unchanged, so a validation failure reaches the caller before MyBase.Insert runs.
      Throw
    End Try
  End Sub
#End Region

#Region "Alter"
  ''' <summary>
  ''' Validates and then hands the object to the base class Alter, which the DAL comment calls its
  ''' update. It does not reposition or edit the local recordset, so callers that read the loaded
  ''' rows afterwards may need AddNew or a reload to see the new values.
  ''' </summary>
  Public Sub Alter(ByVal objParc_ProcInfo As Parc_ProcInfo)
    Try
      '------------------------------------------
      ' Validação dos dados
      '------------------------------------------
      ValidaDados(objParc_ProcInfo)

      '--------------------------------------------------------------------------------------------------
      'Chama o Update da DAL
      '--------------------------------------------------------------------------------------------------
      MyBase.Alter(objParc_ProcInfo)

    Catch ex As Exception
      ' Rethrows unchanged; no partial state is rolled back here.
      Throw
    End Try
  End Sub
#End Region

#Region "Delete"
  ''' <summary>
  ''' The parameter order (Empresa_proc, NumParc_Proc, Num_Proc, Obra_Proc) differs from the order
  ''' AddNew uses for the key, so callers must pass the values by position exactly as declared here.
  ''' Because NumParc_Proc and Empresa_proc are both Int16, swapping them still compiles.
  ''' </summary>
  Public Sub Delete(ByVal Empresa_proc As Int16, ByVal NumParc_Proc As Int16, ByVal Num_Proc As Integer, ByVal Obra_Proc As String)
    Try
      '------------------------------------------
      ' Validação dos dados
      '------------------------------------------
      ValidaDELETE(Empresa_proc, NumParc_Proc, Num_Proc, Obra_Proc)

      '------------------------------------------
      ' Cria a Struct para Deletar
      '------------------------------------------
      Dim objParc_ProcInfo As New Parc_ProcInfo
      ' Only the four key fields are set; the other columns keep the defaults of a new
      ' Parc_ProcInfo, which is enough because both the base Delete and FindByPrimaryKey work from
      ' the key.
      objParc_ProcInfo.Empresa_proc = Empresa_proc
      objParc_ProcInfo.Num_Proc = Num_Proc
      objParc_ProcInfo.NumParc_Proc = NumParc_Proc
      objParc_ProcInfo.Obra_Proc = Obra_Proc
      ' Forwards to the object overload, which runs ValidaDELETE again, so one call through this
      ' overload validates the key twice.
      Delete(objParc_ProcInfo)

    Catch ex As Exception
      Throw
    End Try
  End Sub
#End Region

#Region "Delete(ByVal objParc_ProcInfo As Parc_ProcInfo)"
  ''' <summary>
  ''' Deletes by key in two stages: first through the base class Delete, then by removing the same
  ''' row from the recordset already loaded in this entity, so the in-memory view does not keep
  ''' showing a row that has just been deleted.
  ''' </summary>
  Public Sub Delete(ByVal objParc_ProcInfo As Parc_ProcInfo)
    Dim obj As New Parc_Proc
    Try
      '------------------------------------------
      ' Validação dos dados
      '------------------------------------------
      ValidaDELETE(objParc_ProcInfo.Empresa_proc, objParc_ProcInfo.NumParc_Proc, objParc_ProcInfo.Num_Proc, objParc_ProcInfo.Obra_Proc)

      '------------------------------------------
      ' Delete da Classe Pai
      '------------------------------------------
      MyBase.Delete(objParc_ProcInfo)

      '------------------------------------------
      ' Armazena Filtro e Posição
      '------------------------------------------
      If RowCount <> 0 Then
        ' FindByPrimaryKey below moves the cursor, as the EOF test after it shows, so the current
        ' position and filter are saved first. They are restored after the removal, so callers
        ' iterating or filtering the recordset keep their place.
        ArmazenarPosicaoEFiltro()
        '------------------------------------------
        ' Delete da Classe Filha
        '------------------------------------------
        Dim objPK As New Parc_ProcInfo
        objPK.Empresa_proc = objParc_ProcInfo.Empresa_proc
        objPK.Num_Proc = objParc_ProcInfo.Num_Proc
        objPK.NumParc_Proc = objParc_ProcInfo.NumParc_Proc
        objPK.Obra_Proc = objParc_ProcInfo.Obra_Proc
        ' If no loaded row has this key, EOF is True and the local step is skipped; the base class
        ' delete has already run in either case.
        FindByPrimaryKey(objPK)
        If Not CType(DefaultView, RecordsetClass).EOF Then
          ' adAffectCurrent limits the delete to the record the search just positioned on, so
          ' other rows that a filter or the cursor would reach are untouched.
          CType(DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
          ' Accepts the pending delete for the current record only, so the removed row does not
          ' stay in the recordset as a pending change that a later save would try to send again.
          AcceptChanges(AffectEnum.adAffectCurrent)
        End If
        '------------------------------------------
        ' Recupera Filtro e Posição
        '------------------------------------------
        RestaurarPosicaoFiltro()
      End If

    Catch ex As Exception
      ' Rethrows. If the exception arises after ArmazenarPosicaoEFiltro, RestaurarPosicaoFiltro
      ' has not run, and the recordset is left wherever the failing step put it.
      Throw
    End Try
  End Sub
#End Region

End Class
#End Region
