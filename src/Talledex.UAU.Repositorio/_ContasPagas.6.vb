' Describes one record layout in four ways for the _ContasPagas entity. Parameters builds typed
' ADODB command parameters for four of its columns, and ColumnNames holds every column name as a
' compile-time constant. ContasPagasColumnNames returns those same constants through instance
' properties that COM clients can call, and MyFields holds ADODB Field objects named after the
' same columns. Names flow one way, from ColumnNames into the COM wrapper, so a wrapped name is
' spelled in only one place. None of these types keeps shared fields, and each MyFields instance
' owns its own references. The InteropServices import supplies the ComVisible attribute used on
' ColumnNames.
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ContasPagas
   Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Parameters "

   Partial Public Class Parameters


      ''' <summary>
      ''' Each read calls the factory again, because nothing is cached here. Set the value on the
      ''' instance you add to the command rather than reading the property a second time.
      ''' </summary>
      Public Shared ReadOnly Property EnviadoComoRiscoSacado_pag() As UAUADODB.Parameter
         Get
            ' The name must match the placeholder in the SQL text the parameter is bound to. Size
            ' 0 is passed for this Bit and for the Int below; only the VarChar parameters carry a
            ' length.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EnviadoComoRiscoSacado_pag", System.Data.SqlDbType.Bit, 0)
         End Get
      End Property

      ''' <summary>
      ''' Like the other three Parameters members, this property is Shared and takes no arguments,
      ''' so it is read as Parameters.CodPesNovoBeneficiario_pag without a _ContasPagas instance.
      ''' The call passes only a name, a type and a size, so the caller has to assign any value on
      ''' the returned object.
      ''' </summary>
      Public Shared ReadOnly Property CodPesNovoBeneficiario_pag() As UAUADODB.Parameter
         Get
            ' The parameter name is the ColumnNames value with an @ prefix, but it is typed as a
            ' literal rather than built from the constant. Renaming the column in ColumnNames
            ' therefore means changing this string by hand as well.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPesNovoBeneficiario_pag", System.Data.SqlDbType.Int, 0)
         End Get
      End Property

      ''' <summary>
      ''' VarChar is the non-Unicode SQL Server string type, so text sent through this parameter is
      ''' held in the column's code page rather than as Unicode.
      ''' </summary>
      Public Shared ReadOnly Property PixCopiaCola_pag() As UAUADODB.Parameter
         Get
            ' 256 is the declared VarChar length for this column, and longer text does not fit it.
            ' Change this figure together with the column width so the two stay equal.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PixCopiaCola_pag", System.Data.SqlDbType.VarChar, 256)
         End Get
      End Property

      ''' <summary>
      ''' Built the same way as PixCopiaCola_pag; only the name and the size argument differ, so the
      ''' notes on VarChar there apply here too.
      ''' </summary>
      Public Shared ReadOnly Property PixTxid_pag() As UAUADODB.Parameter
         Get
            ' Declared length 36; keep it equal to the column width, as for PixCopiaCola_pag
            ' above.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PixTxid_pag", System.Data.SqlDbType.VarChar, 36)
         End Get
      End Property

   End Class

#End Region

#Region "ContasPagasColumnNames "
   ''' <summary>
   ''' Exposes the column names to COM clients, which cannot read the shared constants in
   ''' ColumnNames. ComClass builds the COM interface from the public instance members. Add new
   ''' properties at the
   ''' end: member order sets the interface layout that early-bound clients compile against, so
   ''' inserting in the middle shifts every later member.
   ''' </summary>
   <ComClass()> _
   Public Class ContasPagasColumnNames


      ''' <summary>
      ''' Every property returns the ColumnNames constant instead of its own literal, so the COM
      ''' names and the .NET names cannot drift apart.
      ''' </summary>
      Public ReadOnly Property NumProc_Pag() As String
         Get
            ' The property reads a Const, and VB substitutes the constant's text when this
            ' assembly is compiled. A COM client therefore gets the value ColumnNames held at
            ' build time, and no database or loaded record is needed to read it.
            Return ColumnNames.NumProc_Pag
         End Get
      End Property

      Public ReadOnly Property Empresa_pag() As String
         Get
            ' Empresa_pag ends in lower-case _pag while its neighbours end in _Pag. Property and
            ' constant keep that case so COM and .NET callers see the same spelling.
            Return ColumnNames.Empresa_pag
         End Get
      End Property

      Public ReadOnly Property NumParc_Pag() As String
         Get
            Return ColumnNames.NumParc_Pag
         End Get
      End Property

      Public ReadOnly Property ObraProc_Pag() As String
         Get
            Return ColumnNames.ObraProc_Pag
         End Get
      End Property

      Public ReadOnly Property BancoProc_Pag() As String
         Get
            Return ColumnNames.BancoProc_Pag
         End Get
      End Property

      Public ReadOnly Property NumChq_Pag() As String
         Get
            Return ColumnNames.NumChq_Pag
         End Get
      End Property

      Public ReadOnly Property Cap_Pag() As String
         Get
            Return ColumnNames.Cap_Pag
         End Get
      End Property

      Public ReadOnly Property CodForn_Pag() As String
         Get
            Return ColumnNames.CodForn_Pag
         End Get
      End Property

      Public ReadOnly Property Conta_Pag() As String
         Get
            Return ColumnNames.Conta_Pag
         End Get
      End Property

      Public ReadOnly Property User_Pag() As String
         Get
            Return ColumnNames.User_Pag
         End Get
      End Property

      Public ReadOnly Property DataProc_Pag() As String
         Get
            Return ColumnNames.DataProc_Pag
         End Get
      End Property

      Public ReadOnly Property TipoProc_Pag() As String
         Get
            Return ColumnNames.TipoProc_Pag
         End Get
      End Property

      Public ReadOnly Property DataEmissao_Pag() As String
         Get
            Return ColumnNames.DataEmissao_Pag
         End Get
      End Property

      Public ReadOnly Property ValorProc_Pag() As String
         Get
            Return ColumnNames.ValorProc_Pag
         End Get
      End Property

      Public ReadOnly Property ProvisaoProc_Pag() As String
         Get
            Return ColumnNames.ProvisaoProc_Pag
         End Get
      End Property

      Public ReadOnly Property DocFiscal_Pag() As String
         Get
            Return ColumnNames.DocFiscal_Pag
         End Get
      End Property

      Public ReadOnly Property Status_Pag() As String
         Get
            Return ColumnNames.Status_Pag
         End Get
      End Property

      Public ReadOnly Property PrioProc_Pag() As String
         Get
            Return ColumnNames.PrioProc_Pag
         End Get
      End Property

      ''' <summary>
      ''' UsrConfDt_Pag, UsrConfVl_Pag and UsrConfQdade_Pag differ only in their last segment. All
      ''' return String, so wiring one to the wrong constant would still compile and would hand COM
      ''' clients another column's name.
      ''' </summary>
      Public ReadOnly Property UsrConfDt_Pag() As String
         Get
            Return ColumnNames.UsrConfDt_Pag
         End Get
      End Property

      Public ReadOnly Property UsrConfVl_Pag() As String
         Get
            Return ColumnNames.UsrConfVl_Pag
         End Get
      End Property

      Public ReadOnly Property UsrConfQdade_Pag() As String
         Get
            Return ColumnNames.UsrConfQdade_Pag
         End Get
      End Property

      Public ReadOnly Property ConfProc_Pag() As String
         Get
            Return ColumnNames.ConfProc_Pag
         End Get
      End Property

      Public ReadOnly Property TipoChq_Pag() As String
         Get
            Return ColumnNames.TipoChq_Pag
         End Get
      End Property

      Public ReadOnly Property ChqNome_Pag() As String
         Get
            Return ColumnNames.ChqNome_Pag
         End Get
      End Property

      Public ReadOnly Property AcrescParc_Pag() As String
         Get
            Return ColumnNames.AcrescParc_Pag
         End Get
      End Property

      Public ReadOnly Property DescParc_Pag() As String
         Get
            Return ColumnNames.DescParc_Pag
         End Get
      End Property

      Public ReadOnly Property IntExt_Pag() As String
         Get
            Return ColumnNames.IntExt_Pag
         End Get
      End Property

      Public ReadOnly Property ObrFiscal_Pag() As String
         Get
            Return ColumnNames.ObrFiscal_Pag
         End Get
      End Property

      ''' <summary>
      ''' The same risk applies to the DataConf trio here, which uses the same three endings as the
      ''' UsrConf trio above.
      ''' </summary>
      Public ReadOnly Property DataConfDt_Pag() As String
         Get
            Return ColumnNames.DataConfDt_Pag
         End Get
      End Property

      Public ReadOnly Property DataConfVl_Pag() As String
         Get
            Return ColumnNames.DataConfVl_Pag
         End Get
      End Property

      Public ReadOnly Property DataConfQdade_Pag() As String
         Get
            Return ColumnNames.DataConfQdade_Pag
         End Get
      End Property

      Public ReadOnly Property ObsPag_Pag() As String
         Get
            Return ColumnNames.ObsPag_Pag
         End Get
      End Property

      Public ReadOnly Property ObsEntreg_Pag() As String
         Get
            Return ColumnNames.ObsEntreg_Pag
         End Get
      End Property

      Public ReadOnly Property DtDocFisc_Pag() As String
         Get
            Return ColumnNames.DtDocFisc_Pag
         End Get
      End Property

      Public ReadOnly Property NumFiscal_Pag() As String
         Get
            Return ColumnNames.NumFiscal_Pag
         End Get
      End Property

      Public ReadOnly Property NumCot_Pag() As String
         Get
            Return ColumnNames.NumCot_Pag
         End Get
      End Property

      Public ReadOnly Property EndEntr_Pag() As String
         Get
            Return ColumnNames.EndEntr_Pag
         End Get
      End Property

      ''' <summary>
      ''' Endpag_Pag has a lower-case p after End and sits next to EndEntr_Pag. The two differ only
      ''' after their first three letters, so check the spelling when copying either.
      ''' </summary>
      Public ReadOnly Property Endpag_Pag() As String
         Get
            Return ColumnNames.Endpag_Pag
         End Get
      End Property

      Public ReadOnly Property CodMed_Pag() As String
         Get
            Return ColumnNames.CodMed_Pag
         End Get
      End Property

      Public ReadOnly Property Contrato_Pag() As String
         Get
            Return ColumnNames.Contrato_Pag
         End Get
      End Property

      Public ReadOnly Property EmpPaga_Pag() As String
         Get
            Return ColumnNames.EmpPaga_Pag
         End Get
      End Property

      Public ReadOnly Property EmpFatura_Pag() As String
         Get
            Return ColumnNames.EmpFatura_Pag
         End Get
      End Property

      Public ReadOnly Property OrdemCompra_Pag() As String
         Get
            Return ColumnNames.OrdemCompra_Pag
         End Get
      End Property

      Public ReadOnly Property CategProc_Pag() As String
         Get
            Return ColumnNames.CategProc_Pag
         End Get
      End Property

      Public ReadOnly Property HistLanc_Pag() As String
         Get
            Return ColumnNames.HistLanc_Pag
         End Get
      End Property

      Public ReadOnly Property CategMovFin_Pag() As String
         Get
            Return ColumnNames.CategMovFin_Pag
         End Get
      End Property

      Public ReadOnly Property Anexos_pag() As String
         Get
            ' From Anexos_pag onward the endings alternate between _pag and _Pag. Each property
            ' copies its constant's case exactly, which is how the COM-visible name stays equal to
            ' the column name.
            Return ColumnNames.Anexos_pag
         End Get
      End Property

      Public ReadOnly Property NumEnt_Pag() As String
         Get
            Return ColumnNames.NumEnt_Pag
         End Get
      End Property

      Public ReadOnly Property DataVencParc_Pag() As String
         Get
            Return ColumnNames.DataVencParc_Pag
         End Get
      End Property

      Public ReadOnly Property HistLancPago_Pag() As String
         Get
            Return ColumnNames.HistLancPago_Pag
         End Get
      End Property

      Public ReadOnly Property AutenticaPgtoElet_Pag() As String
         Get
            Return ColumnNames.AutenticaPgtoElet_Pag
         End Get
      End Property

      Public ReadOnly Property TipoPagParc_pag() As String
         Get
            Return ColumnNames.TipoPagParc_pag
         End Get
      End Property

      Public ReadOnly Property StatusBoleto_pag() As String
         Get
            Return ColumnNames.StatusBoleto_pag
         End Get
      End Property

      Public ReadOnly Property CodigoBarra_pag() As String
         Get
            Return ColumnNames.CodigoBarra_pag
         End Get
      End Property

      Public ReadOnly Property NossoNumero_pag() As String
         Get
            Return ColumnNames.NossoNumero_pag
         End Get
      End Property

      Public ReadOnly Property DataPag_pag() As String
         Get
            ' DataPag_pag is a different column from DataProc_Pag and DataEmissao_Pag earlier in
            ' the list; each property returns only its own constant.
            Return ColumnNames.DataPag_pag
         End Get
      End Property

      Public ReadOnly Property ConvenioConta_pag() As String
         Get
            Return ColumnNames.ConvenioConta_pag
         End Get
      End Property

      Public ReadOnly Property DataAprovEmissao_pag() As String
         Get
            Return ColumnNames.DataAprovEmissao_pag
         End Get
      End Property

      Public ReadOnly Property UsrAprovEmissao_pag() As String
         Get
            Return ColumnNames.UsrAprovEmissao_pag
         End Get
      End Property

      Public ReadOnly Property DataInicioCorrecao_Pag() As String
         Get
            Return ColumnNames.DataInicioCorrecao_Pag
         End Get
      End Property

      Public ReadOnly Property IndiceReajuste_pag() As String
         Get
            ' IndiceReajuste_pag is the last of the columns without a typed parameter; the four
            ' properties that follow are the ones paired with members of Parameters.
            Return ColumnNames.IndiceReajuste_pag
         End Get
      End Property

      ''' <summary>
      ''' These four columns also have typed parameters in Parameters. A new column needs an entry
      ''' in ColumnNames, a property here and a backing field in MyFields to keep the lists in step.
      ''' </summary>
      Public ReadOnly Property EnviadoComoRiscoSacado_pag() As String
         Get
            ' Shares its name with the Parameters member above, but that one returns a parameter
            ' object and this one returns only the column name string. The two sit in different
            ' nested classes, so callers reach them through different qualifiers.
            Return ColumnNames.EnviadoComoRiscoSacado_pag
         End Get
      End Property

      Public ReadOnly Property CodPesNovoBeneficiario_pag() As String
         Get
            Return ColumnNames.CodPesNovoBeneficiario_pag
         End Get
      End Property

      Public ReadOnly Property PixCopiaCola_pag() As String
         Get
            Return ColumnNames.PixCopiaCola_pag
         End Get
      End Property

      Public ReadOnly Property PixTxid_pag() As String
         Get
            ' As the last member here, this is the point after which a new column's property goes.
            Return ColumnNames.PixTxid_pag
         End Get
      End Property

   End Class
#End Region

#Region " ColumnNames "

   ''' <summary>
   ''' Hidden from COM because COM cannot reach Const members; ContasPagasColumnNames above is the
   ''' COM-facing copy of this list. Const values are compiled into each assembly that uses them.
   ''' Changing one value here therefore also needs those callers rebuilt, or they keep the old
   ''' name.
   ''' </summary>
   <ComVisible(False)> _
   Public Class ColumnNames
      ''' <summary>
      ''' Each value is the column name exactly as written in SQL text and recordset lookups. The
      ''' mixed _Pag and _pag endings are part of the names, so keep the case as written when adding
      ''' or renaming a column.
      ''' </summary>
      Public Const NumProc_Pag As String = "NumProc_Pag"
      ''' <summary>
      ''' Every constant's value equals its own identifier, so the name used in code and the name
      ''' sent to the database match. Keep that equality for any added constant so lookups by
      ''' ColumnNames still find the column.
      ''' </summary>
      Public Const Empresa_pag As String = "Empresa_pag"
      Public Const NumParc_Pag As String = "NumParc_Pag"
      Public Const ObraProc_Pag As String = "ObraProc_Pag"
      Public Const BancoProc_Pag As String = "BancoProc_Pag"
      Public Const NumChq_Pag As String = "NumChq_Pag"
      Public Const Cap_Pag As String = "Cap_Pag"
      Public Const CodForn_Pag As String = "CodForn_Pag"
      Public Const Conta_Pag As String = "Conta_Pag"
      Public Const User_Pag As String = "User_Pag"
      Public Const DataProc_Pag As String = "DataProc_Pag"
      Public Const TipoProc_Pag As String = "TipoProc_Pag"
      Public Const DataEmissao_Pag As String = "DataEmissao_Pag"
      Public Const ValorProc_Pag As String = "ValorProc_Pag"
      Public Const ProvisaoProc_Pag As String = "ProvisaoProc_Pag"
      Public Const DocFiscal_Pag As String = "DocFiscal_Pag"
      Public Const Status_Pag As String = "Status_Pag"
      Public Const PrioProc_Pag As String = "PrioProc_Pag"
      Public Const UsrConfDt_Pag As String = "UsrConfDt_Pag"
      Public Const UsrConfVl_Pag As String = "UsrConfVl_Pag"
      Public Const UsrConfQdade_Pag As String = "UsrConfQdade_Pag"
      Public Const ConfProc_Pag As String = "ConfProc_Pag"
      Public Const TipoChq_Pag As String = "TipoChq_Pag"
      Public Const ChqNome_Pag As String = "ChqNome_Pag"
      Public Const AcrescParc_Pag As String = "AcrescParc_Pag"
      Public Const DescParc_Pag As String = "DescParc_Pag"
      Public Const IntExt_Pag As String = "IntExt_Pag"
      Public Const ObrFiscal_Pag As String = "ObrFiscal_Pag"
      Public Const DataConfDt_Pag As String = "DataConfDt_Pag"
      Public Const DataConfVl_Pag As String = "DataConfVl_Pag"
      Public Const DataConfQdade_Pag As String = "DataConfQdade_Pag"
      Public Const ObsPag_Pag As String = "ObsPag_Pag"
      Public Const ObsEntreg_Pag As String = "ObsEntreg_Pag"
      Public Const DtDocFisc_Pag As String = "DtDocFisc_Pag"
      Public Const NumFiscal_Pag As String = "NumFiscal_Pag"
      Public Const NumCot_Pag As String = "NumCot_Pag"
      Public Const EndEntr_Pag As String = "EndEntr_Pag"
      Public Const Endpag_Pag As String = "Endpag_Pag"
      Public Const CodMed_Pag As String = "CodMed_Pag"
      Public Const Contrato_Pag As String = "Contrato_Pag"
      Public Const EmpPaga_Pag As String = "EmpPaga_Pag"
      Public Const EmpFatura_Pag As String = "EmpFatura_Pag"
      Public Const OrdemCompra_Pag As String = "OrdemCompra_Pag"
      Public Const CategProc_Pag As String = "CategProc_Pag"
      Public Const HistLanc_Pag As String = "HistLanc_Pag"
      Public Const CategMovFin_Pag As String = "CategMovFin_Pag"
      ''' <summary>
      ''' Anexos_pag is the first lower-case _pag name after Empresa_pag. The list is not grouped by
      ''' ending, so case has to be checked entry by entry rather than block by block.
      ''' </summary>
      Public Const Anexos_pag As String = "Anexos_pag"
      Public Const NumEnt_Pag As String = "NumEnt_Pag"
      Public Const DataVencParc_Pag As String = "DataVencParc_Pag"
      Public Const HistLancPago_Pag As String = "HistLancPago_Pag"
      Public Const AutenticaPgtoElet_Pag As String = "AutenticaPgtoElet_Pag"
      Public Const TipoPagParc_pag As String = "TipoPagParc_pag"
      Public Const StatusBoleto_pag As String = "StatusBoleto_pag"
      Public Const CodigoBarra_pag As String = "CodigoBarra_pag"
      Public Const NossoNumero_pag As String = "NossoNumero_pag"
      Public Const DataPag_pag As String = "DataPag_pag"
      Public Const ConvenioConta_pag As String = "ConvenioConta_pag"
      Public Const DataAprovEmissao_pag As String = "DataAprovEmissao_pag"
      Public Const UsrAprovEmissao_pag As String = "UsrAprovEmissao_pag"
      Public Const DataInicioCorrecao_Pag As String = "DataInicioCorrecao_Pag"
      Public Const IndiceReajuste_pag As String = "IndiceReajuste_pag"
      ''' <summary>
      ''' The last four constants are the columns with parameters in Parameters. Those parameter
      ''' names are separate literals with an @ prefix and are not derived from these values, so
      ''' each rename touches both places.
      ''' </summary>
      Public Const EnviadoComoRiscoSacado_pag As String = "EnviadoComoRiscoSacado_pag"
      Public Const CodPesNovoBeneficiario_pag As String = "CodPesNovoBeneficiario_pag"
      Public Const PixCopiaCola_pag As String = "PixCopiaCola_pag"
      ''' <summary>
      ''' PixTxid_pag is the last constant, and ColumnNames, ContasPagasColumnNames and MyFields all
      ''' end with it. A new column added at the end of each list keeps the three in the same order.
      ''' </summary>
      Public Const PixTxid_pag As String = "PixTxid_pag"
   End Class

#End Region

#Region "MyFields"
   Partial Private Class MyFields

      ''' <summary>
      ''' Holds the ADODB Field objects of a loaded record, one per column in ColumnNames. A field
      ''' is Nothing until it is assigned.
      ''' </summary>
      Private _NumProc_Pag As UAUADODB.Field
      ''' <summary>
      ''' MyFields is a private nested class, so only code inside _ContasPagas can create it or
      ''' reach these properties; each instance owns its own set of Field references.
      ''' </summary>
      Public Property NumProc_Pag() As UAUADODB.Field
         Get
            ' Returns the stored reference itself, so a caller reading from it works on the same
            ' ADODB Field object held here.
            Return _NumProc_Pag
         End Get
         Set(ByVal value As UAUADODB.Field)
            ' The setter makes no check, so Nothing can be assigned and later reads must allow for
            ' it.
            _NumProc_Pag = value
         End Set
      End Property
      ''' <summary>
      ''' Same pattern as NumProc_Pag: a private Field plus a property that passes it through
      ''' unchanged in both directions.
      ''' </summary>
      Private _Empresa_pag As UAUADODB.Field
      Public Property Empresa_pag() As UAUADODB.Field
         Get
            Return _Empresa_pag
         End Get
         Set(ByVal value As UAUADODB.Field)
            ' Assignment only replaces the reference; this setter does not close or release the
            ' Field held before.
            _Empresa_pag = value
         End Set
      End Property

      Private _NumParc_Pag As UAUADODB.Field
      ''' <summary>
      ''' Third and last pass-through property in this block; its getter and setter behave exactly
      ''' as those of NumProc_Pag.
      ''' </summary>
      Public Property NumParc_Pag() As UAUADODB.Field
         Get
            Return _NumParc_Pag
         End Get
         Set(ByVal value As UAUADODB.Field)
            _NumParc_Pag = value
         End Set
      End Property

      ''' <summary>
      ''' Backing fields for the remaining columns, declared in the same order as ColumnNames. Keep
      ''' that order when adding one so the lists can be compared line by line.
      ''' </summary>
      Private _ObraProc_Pag As UAUADODB.Field
      Private _BancoProc_Pag As UAUADODB.Field
      Private _NumChq_Pag As UAUADODB.Field
      Private _Cap_Pag As UAUADODB.Field
      Private _CodForn_Pag As UAUADODB.Field
      Private _Conta_Pag As UAUADODB.Field
      Private _User_Pag As UAUADODB.Field
      Private _DataProc_Pag As UAUADODB.Field
      Private _TipoProc_Pag As UAUADODB.Field
      Private _DataEmissao_Pag As UAUADODB.Field
      Private _ValorProc_Pag As UAUADODB.Field
      Private _ProvisaoProc_Pag As UAUADODB.Field
      Private _DocFiscal_Pag As UAUADODB.Field
      ''' <summary>
      ''' _Status_Pag holds the Field for Status_Pag only. Similar names such as _StatusBoleto_pag
      ''' further down are separate fields for separate columns.
      ''' </summary>
      Private _Status_Pag As UAUADODB.Field
      Private _PrioProc_Pag As UAUADODB.Field
      Private _UsrConfDt_Pag As UAUADODB.Field
      Private _UsrConfVl_Pag As UAUADODB.Field
      Private _UsrConfQdade_Pag As UAUADODB.Field
      Private _ConfProc_Pag As UAUADODB.Field
      Private _TipoChq_Pag As UAUADODB.Field
      Private _ChqNome_Pag As UAUADODB.Field
      Private _AcrescParc_Pag As UAUADODB.Field
      Private _DescParc_Pag As UAUADODB.Field
      Private _IntExt_Pag As UAUADODB.Field
      Private _ObrFiscal_Pag As UAUADODB.Field
      ''' <summary>
      ''' _DataConfDt_Pag through _DataConfQdade_Pag mirror the three _UsrConf fields above in the
      ''' same order, matching the order in ColumnNames.
      ''' </summary>
      Private _DataConfDt_Pag As UAUADODB.Field
      Private _DataConfVl_Pag As UAUADODB.Field
      Private _DataConfQdade_Pag As UAUADODB.Field
      Private _ObsPag_Pag As UAUADODB.Field
      Private _ObsEntreg_Pag As UAUADODB.Field
      Private _DtDocFisc_Pag As UAUADODB.Field
      Private _NumFiscal_Pag As UAUADODB.Field
      Private _NumCot_Pag As UAUADODB.Field
      Private _EndEntr_Pag As UAUADODB.Field
      Private _Endpag_Pag As UAUADODB.Field
      Private _CodMed_Pag As UAUADODB.Field
      Private _Contrato_Pag As UAUADODB.Field
      Private _EmpPaga_Pag As UAUADODB.Field
      Private _EmpFatura_Pag As UAUADODB.Field
      Private _OrdemCompra_Pag As UAUADODB.Field
      Private _CategProc_Pag As UAUADODB.Field
      Private _HistLanc_Pag As UAUADODB.Field
      Private _CategMovFin_Pag As UAUADODB.Field
      ''' <summary>
      ''' _Anexos_pag keeps the lower-case _pag ending of its column name, so a search for the
      ''' constant's exact text also finds this field.
      ''' </summary>
      Private _Anexos_pag As UAUADODB.Field
      Private _NumEnt_Pag As UAUADODB.Field
      Private _DataVencParc_Pag As UAUADODB.Field
      Private _HistLancPago_Pag As UAUADODB.Field
      Private _AutenticaPgtoElet_Pag As UAUADODB.Field
      Private _TipoPagParc_pag As UAUADODB.Field
      Private _StatusBoleto_pag As UAUADODB.Field
      Private _CodigoBarra_pag As UAUADODB.Field
      Private _NossoNumero_pag As UAUADODB.Field
      Private _DataPag_pag As UAUADODB.Field
      Private _ConvenioConta_pag As UAUADODB.Field
      Private _DataAprovEmissao_pag As UAUADODB.Field
      Private _UsrAprovEmissao_pag As UAUADODB.Field
      Private _DataInicioCorrecao_Pag As UAUADODB.Field
      ''' <summary>
      ''' _IndiceReajuste_pag closes the run of columns without typed parameters, at the same point
      ''' where the COM list and ColumnNames make that split.
      ''' </summary>
      Private _IndiceReajuste_pag As UAUADODB.Field
      ''' <summary>
      ''' The last four match the columns that have typed parameters in Parameters.
      ''' </summary>
      Private _EnviadoComoRiscoSacado_pag As UAUADODB.Field
      ''' <summary>
      ''' Holds the Field for CodPesNovoBeneficiario_pag, the Int column whose parameter is built in
      ''' Parameters. The Field and the parameter are separate objects, and nothing here copies one
      ''' into the other.
      ''' </summary>
      Private _CodPesNovoBeneficiario_pag As UAUADODB.Field
      Private _PixCopiaCola_pag As UAUADODB.Field
      ''' <summary>
      ''' Ends the list just as PixTxid_pag ends ColumnNames, so the two lists still line up from
      ''' first to last.
      ''' </summary>
      Private _PixTxid_pag As UAUADODB.Field

   End Class
#End Region

End Class
