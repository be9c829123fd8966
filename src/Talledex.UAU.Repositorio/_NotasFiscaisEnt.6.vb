' Moves the columns of this entity between three forms: the current row of the ADO recordset held
' in DefaultView, a NotasFiscaisEntInfo value object, and typed ADO command parameters.
' GetInfoData reads the row the cursor already points at and copies each column into a new info
' object. Before copying a nullable column, it checks that column by name with IsColumnNull.
' Parameters supplies one parameter per column, named with an "@" prefix and given the SQL type
' and width that column expects. NotasFiscaisEntColumnNames gives COM callers the bare column
' names. All three use one naming rule, so a column's string must be the same in the IsColumnNull
' call, the parameter name and the name property.
Imports System.Data.SqlTypes
Imports System
Imports System.Data

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _NotasFiscaisEnt
    Inherits SqlClientEntity

    ''' <summary>
    ''' Copies the current recordset row into a new NotasFiscaisEntInfo. This method never moves the
    ''' cursor, so the caller must position it on the wanted row before calling.
    ''' </summary>
    Public Function GetInfoData() As NotasFiscaisEntInfo
        ' The object is created before the row check. With no current row it therefore still
        ' yields an object rather than Nothing, with every field left as a new NotasFiscaisEntInfo
        ' sets it.
        Dim entityInfo As NotasFiscaisEntInfo = New NotasFiscaisEntInfo()
        ' The copy is skipped when EOF or BOF is True, which is how ADO reports that there is
        ' no current row.
        If (Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF) Then
            ' Empresa_nfe, Serie_nfe, CodPes_nfe and Especie_nfe are read with no null check, so
            ' the code relies on these columns always holding a value in the current row.
            entityInfo.Empresa_nfe = Me.Empresa_nfe
            ' The copy follows the same column order as the Parameters class and the column-name
            ' class. Keeping that order makes it easier to confirm that a new column was added in
            ' all three places.
            entityInfo.Serie_nfe = Me.Serie_nfe
            entityInfo.CodPes_nfe = Me.CodPes_nfe
            ' Especie_nfe is only two characters wide in its parameter, while EspecieAux_nfe
            ' further down allows ten. A three-character value such as "ABC" fits the auxiliary
            ' column but not this one.
            entityInfo.Especie_nfe = Me.Especie_nfe
            ' Every nullable column below follows this pattern. When the column is null, the info
            ' field is not assigned and keeps its initial value. Otherwise the value is copied. A
            ' new nullable column needs the same block, and its name string must match the column
            ' name exactly.
            If Not Me.IsColumnNull("NumNfAux_nfe") Then
                ' NumNfAux_nfe is carried as text (VarChar 20 in Parameters), unlike Num_nfe,
                ' which is an Int. A value such as "000123" keeps its leading zeros here, while
                ' the same digits in Num_nfe would be the number 123.
                entityInfo.NumNfAux_nfe = Me.NumNfAux_nfe
            End If
            If Not Me.IsColumnNull("Usuario_nfe") Then
                ' Usuario_nfe and UsrCadStatus_nfe both use an 8-character VarChar parameter, so a
                ' user value copied from one column to the other fits without shortening.
                entityInfo.Usuario_nfe = Me.Usuario_nfe
            End If
            If Not Me.IsColumnNull("Tipo_nfe") Then
                entityInfo.Tipo_nfe = Me.Tipo_nfe
            End If
            If Not Me.IsColumnNull("IESubst_nfe") Then
                ' IESubst_nfe is text up to 30 characters, so any formatting in the stored value,
                ' such as dots or dashes, is copied as it stands.
                entityInfo.IESubst_nfe = Me.IESubst_nfe
            End If
            If Not Me.IsColumnNull("DataEmis_nfe") Then
                ' DataEmis_nfe and DataSaiEnt_nfe are DateTime columns. A SQL Server datetime
                ' keeps time only in steps of .000, .003 and .007 seconds, so a value written with
                ' .001 is read back as .000 and may not equal the value that was sent.
                entityInfo.DataEmis_nfe = Me.DataEmis_nfe
            End If
            If Not Me.IsColumnNull("DataSaiEnt_nfe") Then
                entityInfo.DataSaiEnt_nfe = Me.DataSaiEnt_nfe
            End If
            If Not Me.IsColumnNull("PracaPgto_nfe") Then
                entityInfo.PracaPgto_nfe = Me.PracaPgto_nfe
            End If
            If Not Me.IsColumnNull("UfPgto_nfe") Then
                ' UfPgto_nfe and UFNf_nfe are separate columns with the same 5-character width.
                ' Each IsColumnNull string keeps the exact casing of its own column name.
                entityInfo.UfPgto_nfe = Me.UfPgto_nfe
            End If
            If Not Me.IsColumnNull("ValorTotNota_nfe") Then
                ' ValorTotNota_nfe is sent as a floating-point adDouble parameter. A value such as
                ' 0.1 is therefore held as a binary double approximation rather than as an exact
                ' decimal.
                entityInfo.ValorTotNota_nfe = Me.ValorTotNota_nfe
            End If
            If Not Me.IsColumnNull("UFNf_nfe") Then
                entityInfo.UFNf_nfe = Me.UFNf_nfe
            End If
            If Not Me.IsColumnNull("Obs_nfe") Then
                ' Obs_nfe can hold up to 5000 characters through its parameter. Because the type
                ' is VarChar and not NVarChar, characters outside the database code page may not
                ' come back unchanged when the column is read here.
                entityInfo.Obs_nfe = Me.Obs_nfe
            End If
            ' The other unconditional reads are Status_nfe, DataCad_nfe, EmpresaEscr_nfe, Num_nfe,
            ' NfEletronica_nfe, OptanteSimplesNacional_nfe, SPEDPisCofins_nfe, NFePropria_nfe,
            ' TipoContribuinteICMS_nfe, RatearImpostosRetidos_nfe, PgtoPremiacaoREINF_nfe and
            ' ValorPremioREINF_nfe. If one of these columns becomes nullable, it has to be moved
            ' into the IsColumnNull pattern.
            entityInfo.Status_nfe = Me.Status_nfe
            ' CodServAux_nfe and CodTributacaoMunicipio_nfe share the 20-character VarChar width,
            ' as do NumNfAux_nfe and CEIObra_nfe.
            If Not Me.IsColumnNull("CodServAux_nfe") Then
                entityInfo.CodServAux_nfe = Me.CodServAux_nfe
            End If
            ' DataCad_nfe is read with no null check, while DataCadStatus_nfe a few lines down is
            ' checked. A row therefore needs DataCad_nfe filled in but may leave DataCadStatus_nfe
            ' empty.
            entityInfo.DataCad_nfe = Me.DataCad_nfe
            If Not Me.IsColumnNull("UsrCadStatus_nfe") Then
                entityInfo.UsrCadStatus_nfe = Me.UsrCadStatus_nfe
            End If
            ' UsrCadStatus_nfe and DataCadStatus_nfe are checked independently. The info object
            ' can end up with one of them copied and the other still at its initial value.
            If Not Me.IsColumnNull("DataCadStatus_nfe") Then
                entityInfo.DataCadStatus_nfe = Me.DataCadStatus_nfe
            End If
            ' EmpresaEscr_nfe uses the same SmallInt parameter type as Empresa_nfe, so a code that
            ' fits one column also fits the other.
            entityInfo.EmpresaEscr_nfe = Me.EmpresaEscr_nfe
            entityInfo.Num_nfe = Me.Num_nfe
            If Not Me.IsColumnNull("EspecieAux_nfe") Then
                entityInfo.EspecieAux_nfe = Me.EspecieAux_nfe
            End If
            If Not Me.IsColumnNull("SerieAux_nfe") Then
                ' SerieAux_nfe and Serie_nfe have the same 5-character width, so a value can move
                ' between them without shortening. EspecieAux_nfe is wider than Especie_nfe, so
                ' its values cannot always move the same way.
                entityInfo.SerieAux_nfe = Me.SerieAux_nfe
            End If
            If Not Me.IsColumnNull("NumMnf_nfe") Then
                ' NumMnf_nfe is an Int column. When the column is null, the info field is not
                ' assigned, so null never has to be converted into a number here.
                entityInfo.NumMnf_nfe = Me.NumMnf_nfe
            End If
            ' NfEletronica_nfe is copied without a null check even though its parameter is a Bit.
            ' The row must therefore hold 0 or 1 in this column, not null.
            entityInfo.NfEletronica_nfe = Me.NfEletronica_nfe
            If Not Me.IsColumnNull("NaturezaOperacaoAux_nfe") Then
                entityInfo.NaturezaOperacaoAux_nfe = Me.NaturezaOperacaoAux_nfe
            End If
            ' OptanteSimplesNacional_nfe is a TinyInt rather than a Bit, so it is not limited to
            ' two states. A stored 2, for example, is copied unchanged.
            entityInfo.OptanteSimplesNacional_nfe = Me.OptanteSimplesNacional_nfe
            entityInfo.SPEDPisCofins_nfe = Me.SPEDPisCofins_nfe
            If Not Me.IsColumnNull("ObraRelAdm_nfe") Then
                ' ObraRelAdm_nfe and NumRelAdm_nfe are null-checked one at a time. One can be set
                ' on the info object while the other keeps its initial value.
                entityInfo.ObraRelAdm_nfe = Me.ObraRelAdm_nfe
            End If
            If Not Me.IsColumnNull("NumRelAdm_nfe") Then
                entityInfo.NumRelAdm_nfe = Me.NumRelAdm_nfe
            End If
            If Not Me.IsColumnNull("ChaveNFe_nfe") Then
                ' ChaveNFe_nfe is copied as text of up to 50 characters, and no format check is
                ' applied to it here.
                entityInfo.ChaveNFe_nfe = Me.ChaveNFe_nfe
            End If
            If Not Me.IsColumnNull("NumCid_nfe") Then
                entityInfo.NumCid_nfe = Me.NumCid_nfe
            End If
            If Not Me.IsColumnNull("ClasseConsumo_nfe") Then
                entityInfo.ClasseConsumo_nfe = Me.ClasseConsumo_nfe
            End If
            If Not Me.IsColumnNull("TipoLigacao_nfe") Then
                ' ClasseConsumo_nfe and GrupoTensao_nfe are two-character text, while
                ' TipoLigacao_nfe and TipoAssinante_nfe are TinyInt. A code such as "01" keeps
                ' both characters in a text column, but in a TinyInt column the same digits would
                ' become 1.
                entityInfo.TipoLigacao_nfe = Me.TipoLigacao_nfe
            End If
            If Not Me.IsColumnNull("GrupoTensao_nfe") Then
                entityInfo.GrupoTensao_nfe = Me.GrupoTensao_nfe
            End If
            If Not Me.IsColumnNull("TipoAssinante_nfe") Then
                entityInfo.TipoAssinante_nfe = Me.TipoAssinante_nfe
            End If
            If Not Me.IsColumnNull("Anexos_nfe") Then
                ' Anexos_nfe goes through the TinyInt parameter, so the value copied here is a
                ' small whole number and not the attachments themselves.
                entityInfo.Anexos_nfe = Me.Anexos_nfe
            End If
            ' NFePropria_nfe is a Bit read without a null check, in the same way as
            ' NfEletronica_nfe and SPEDPisCofins_nfe.
            entityInfo.NFePropria_nfe = Me.NFePropria_nfe
            If Not Me.IsColumnNull("NumNfle_nfe") Then
                entityInfo.NumNfle_nfe = Me.NumNfle_nfe
            End If
            If Not Me.IsColumnNull("CodFisc_nfe") Then
                ' CodFisc_nfe is text up to 10 characters. NumNfle_nfe, NumCsf_nfe and NumApd_nfe
                ' around it are Int columns, each with its own null check.
                entityInfo.CodFisc_nfe = Me.CodFisc_nfe
            End If
            If Not Me.IsColumnNull("NumCsf_nfe") Then
                entityInfo.NumCsf_nfe = Me.NumCsf_nfe
            End If
            If Not Me.IsColumnNull("NumApd_nfe") Then
                entityInfo.NumApd_nfe = Me.NumApd_nfe
            End If
            If Not Me.IsColumnNull("EnviarSPEDReinf_nfe") Then
                ' EnviarSPEDReinf_nfe is the only Bit column that GetInfoData null-checks. The
                ' other Bit columns (NfEletronica_nfe, SPEDPisCofins_nfe, NFePropria_nfe,
                ' RatearImpostosRetidos_nfe and PgtoPremiacaoREINF_nfe) are read directly.
                entityInfo.EnviarSPEDReinf_nfe = Me.EnviarSPEDReinf_nfe
            End If
            If Not Me.IsColumnNull("CodigoTtsr_nfe") Then
                ' CodigoTtsr_nfe and CodigoNbs_nfe both use a 9-character VarChar parameter.
                entityInfo.CodigoTtsr_nfe = Me.CodigoTtsr_nfe
            End If
            If Not Me.IsColumnNull("Obra_nfe") Then
                ' Obra_nfe has the same 5-character width as ObraRelAdm_nfe, so a value taken from
                ' one fits the other.
                entityInfo.Obra_nfe = Me.Obra_nfe
            End If
            ' TipoContribuinteICMS_nfe is a TinyInt read without a null check, so every row is
            ' expected to carry a value for it.
            entityInfo.TipoContribuinteICMS_nfe = Me.TipoContribuinteICMS_nfe
            If Not Me.IsColumnNull("CodTributacaoMunicipio_nfe") Then
                entityInfo.CodTributacaoMunicipio_nfe = Me.CodTributacaoMunicipio_nfe
            End If
            If Not Me.IsColumnNull("CEIObra_nfe") Then
                entityInfo.CEIObra_nfe = Me.CEIObra_nfe
            End If
            If Not Me.IsColumnNull("Origem_nfe") Then
                ' Origem_nfe is a TinyInt like TipoContribuinteICMS_nfe just above, but here a
                ' null leaves the info field untouched instead of being read.
                entityInfo.Origem_nfe = Me.Origem_nfe
            End If
            entityInfo.RatearImpostosRetidos_nfe = Me.RatearImpostosRetidos_nfe
            If Not Me.IsColumnNull("CodigoTnrr_nfe") Then
                ' CodigoTnrr_nfe is text up to 5 characters, which is narrower than the 9
                ' characters of CodigoTtsr_nfe.
                entityInfo.CodigoTnrr_nfe = Me.CodigoTnrr_nfe
            End If
            entityInfo.PgtoPremiacaoREINF_nfe = Me.PgtoPremiacaoREINF_nfe
            If Not Me.IsColumnNull("DataSorteioREINF_nfe") Then
                entityInfo.DataSorteioREINF_nfe = Me.DataSorteioREINF_nfe
            End If
            ' This is read directly, although DataSorteioREINF_nfe just above is null-checked.
            entityInfo.ValorPremioREINF_nfe = Me.ValorPremioREINF_nfe
            If Not Me.IsColumnNull("CodigoNbs_nfe") Then
                entityInfo.CodigoNbs_nfe = Me.CodigoNbs_nfe
            End If
            If Not Me.IsColumnNull("FinalidadeNFe_nfe") Then
                ' FinalidadeNFe_nfe is a TinyInt, so the value copied is a numeric code and not
                ' text.
                entityInfo.FinalidadeNFe_nfe = Me.FinalidadeNFe_nfe
            End If
            If Not Me.IsColumnNull("TipoDebito_nfe") Then
                entityInfo.TipoDebito_nfe = Me.TipoDebito_nfe
            End If
            If Not Me.IsColumnNull("TipoCredito_nfe") Then
                ' TipoDebito_nfe and TipoCredito_nfe are separate two-character columns, each with
                ' its own null check.
                entityInfo.TipoCredito_nfe = Me.TipoCredito_nfe
            End If
            If Not Me.IsColumnNull("STCBS_nfe") Then
                entityInfo.STCBS_nfe = Me.STCBS_nfe
            End If
            If Not Me.IsColumnNull("NumSTCBS_nfe") Then
                ' The last four columns are all null-checked: STCBS_nfe (text, 3), NumSTCBS_nfe
                ' (Int), ClassTribCBS_nfe (text, 6) and NumCTCBS_nfe (Int). A row with none of
                ' them filled still copies completely and leaves those four info fields at their
                ' initial values.
                entityInfo.NumSTCBS_nfe = Me.NumSTCBS_nfe
            End If
            If Not Me.IsColumnNull("ClassTribCBS_nfe") Then
                entityInfo.ClassTribCBS_nfe = Me.ClassTribCBS_nfe
            End If
            If Not Me.IsColumnNull("NumCTCBS_nfe") Then
                entityInfo.NumCTCBS_nfe = Me.NumCTCBS_nfe
            End If
        End If

        ' The object is returned whether or not a row was copied. From this value alone, a caller
        ' cannot tell a missing row from a row whose values match the initial ones.
        Return entityInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' ComVisible(False) keeps this nested class out of COM, while the column-name class further
    ''' down is exposed through ComClass.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
Public class Parameters 


        ''' <summary>
        ''' Each property yields a parameter named after its column with an "@" prefix, and its type
        ''' and size must agree with the column definition. Size 0 is passed for the fixed-length
        ''' types SmallInt, Int, TinyInt, Bit and DateTime. For VarChar the size is the declared
        ''' length, for example 5 for Serie_nfe. On SQL Server, SmallInt holds -32,768 to 32,767, so
        ''' values outside that range cannot be stored in Empresa_nfe, Tipo_nfe or EmpresaEscr_nfe.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_nfe() As UAUADODB.Parameter
            Get
                ' Nothing is cached in this class, and every read of a property calls
                ' CriaADODBAParameter again.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfe", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Serie_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Serie_nfe", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_nfe() As UAUADODB.Parameter
            Get
                ' CodPes_nfe is Int, which on SQL Server holds -2,147,483,648 to 2,147,483,647.
                ' The same range applies to Num_nfe, NumMnf_nfe, NumRelAdm_nfe, NumCid_nfe,
                ' NumNfle_nfe, NumCsf_nfe, NumApd_nfe, NumSTCBS_nfe and NumCTCBS_nfe.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_nfe", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Especie_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Especie_nfe", System.Data.SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property NumNfAux_nfe() As UAUADODB.Parameter
            Get
                ' At 20 characters, NumNfAux_nfe is text, so its values are not limited to the Int
                ' range that Num_nfe has.
                Return UAUADODBUtil.CriaADODBAParameter("@NumNfAux_nfe", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Usuario_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Usuario_nfe", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_nfe", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IESubst_nfe() As UAUADODB.Parameter
            Get
                ' At 30 characters, IESubst_nfe is wider than the 20-character auxiliary text
                ' columns and narrower than PracaPgto_nfe.
                Return UAUADODBUtil.CriaADODBAParameter("@IESubst_nfe", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property DataEmis_nfe() As UAUADODB.Parameter
            Get
                ' DataEmis_nfe, DataSaiEnt_nfe, DataCad_nfe, DataCadStatus_nfe and
                ' DataSorteioREINF_nfe are the DateTime parameters here. A .NET DateTime earlier
                ' than the start of the SQL Server datetime range cannot be stored through them.
                Return UAUADODBUtil.CriaADODBAParameter("@DataEmis_nfe", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataSaiEnt_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataSaiEnt_nfe", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PracaPgto_nfe() As UAUADODB.Parameter
            Get
                ' PracaPgto_nfe and ChaveNFe_nfe share the 50-character width. Apart from Obs_nfe,
                ' they are the widest text parameters here.
                Return UAUADODBUtil.CriaADODBAParameter("@PracaPgto_nfe", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property UfPgto_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UfPgto_nfe", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTotNota_nfe() As UAUADODB.Parameter
            Get
                ' This is one of only two parameters built from an ADODB DataTypeEnum (adDouble)
                ' instead of a SqlDbType. It goes through the overload that takes 18 and a Short 6
                ' as extra arguments, and CShort is what makes the 6 a Short so that overload is
                ' chosen.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTotNota_nfe", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property UFNf_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UFNf_nfe", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Obs_nfe is declared as VarChar and not NVarChar, so it stays within the 8000-byte limit
        ''' of a non-max varchar.
        ''' </summary>
        Public Shared ReadOnly Property Obs_nfe() As UAUADODB.Parameter
            Get
                ' At 5000, Obs_nfe is the widest VarChar parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_nfe", System.Data.SqlDbType.VarChar, 5000)
            End Get
        End Property

        Public Shared ReadOnly Property Status_nfe() As UAUADODB.Parameter
            Get
                ' TinyInt on SQL Server holds 0 to 255, and the same limit applies to every
                ' TinyInt parameter here.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_nfe", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' CodServAux_nfe has the same 20-character width as NumNfAux_nfe,
        ''' CodTributacaoMunicipio_nfe and CEIObra_nfe.
        ''' </summary>
        Public Shared ReadOnly Property CodServAux_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodServAux_nfe", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_nfe", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCadStatus_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCadStatus_nfe", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCadStatus_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCadStatus_nfe", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaEscr_nfe() As UAUADODB.Parameter
            Get
                ' EmpresaEscr_nfe is a SmallInt like Empresa_nfe and Tipo_nfe, so a value of
                ' 40000, for example, is outside what it can carry.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaEscr_nfe", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_nfe", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EspecieAux_nfe() As UAUADODB.Parameter
            Get
                ' EspecieAux_nfe allows 10 characters against 2 for Especie_nfe.
                Return UAUADODBUtil.CriaADODBAParameter("@EspecieAux_nfe", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property SerieAux_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SerieAux_nfe", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumMnf_nfe() As UAUADODB.Parameter
            Get
                ' NumMnf_nfe is an Int column that can be null, as GetInfoData shows, so a null
                ' value passed through this parameter matches what the reader expects.
                Return UAUADODBUtil.CriaADODBAParameter("@NumMnf_nfe", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NfEletronica_nfe() As UAUADODB.Parameter
            Get
                ' Bit parameters like this one, SPEDPisCofins_nfe, NFePropria_nfe,
                ' EnviarSPEDReinf_nfe, RatearImpostosRetidos_nfe and PgtoPremiacaoREINF_nfe take
                ' only 0 or 1, with null allowed where the column allows it.
                Return UAUADODBUtil.CriaADODBAParameter("@NfEletronica_nfe", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NaturezaOperacaoAux_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NaturezaOperacaoAux_nfe", System.Data.SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property OptanteSimplesNacional_nfe() As UAUADODB.Parameter
            Get
                ' OptanteSimplesNacional_nfe is declared TinyInt here, not Bit, so it accepts more
                ' than the two values a Bit allows.
                Return UAUADODBUtil.CriaADODBAParameter("@OptanteSimplesNacional_nfe", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SPEDPisCofins_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SPEDPisCofins_nfe", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraRelAdm_nfe() As UAUADODB.Parameter
            Get
                ' ObraRelAdm_nfe, Obra_nfe, Serie_nfe, SerieAux_nfe, UfPgto_nfe, UFNf_nfe and
                ' CodigoTnrr_nfe all use a 5-character VarChar.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraRelAdm_nfe", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumRelAdm_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumRelAdm_nfe", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ChaveNFe_nfe() As UAUADODB.Parameter
            Get
                ' ChaveNFe_nfe is sized at 50, so a key string longer than that does not fit this
                ' parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@ChaveNFe_nfe", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property NumCid_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCid_nfe", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ClasseConsumo_nfe() As UAUADODB.Parameter
            Get
                ' ClasseConsumo_nfe, GrupoTensao_nfe, NaturezaOperacaoAux_nfe, TipoDebito_nfe,
                ' TipoCredito_nfe and Especie_nfe all use the 2-character VarChar width.
                Return UAUADODBUtil.CriaADODBAParameter("@ClasseConsumo_nfe", System.Data.SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property TipoLigacao_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoLigacao_nfe", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoTensao_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GrupoTensao_nfe", System.Data.SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property TipoAssinante_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAssinante_nfe", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_nfe() As UAUADODB.Parameter
            Get
                ' Anexos_nfe is a TinyInt, so whatever it records is limited to a single-byte
                ' number.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_nfe", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NFePropria_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NFePropria_nfe", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNfle_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNfle_nfe", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodFisc_nfe() As UAUADODB.Parameter
            Get
                ' CodFisc_nfe is 10 characters wide, the same width as EspecieAux_nfe.
                Return UAUADODBUtil.CriaADODBAParameter("@CodFisc_nfe", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property NumCsf_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCsf_nfe", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumApd_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumApd_nfe", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EnviarSPEDReinf_nfe() As UAUADODB.Parameter
            Get
                ' EnviarSPEDReinf_nfe is the Bit parameter whose column GetInfoData treats as
                ' nullable, so a null value here is consistent with how rows are read.
                Return UAUADODBUtil.CriaADODBAParameter("@EnviarSPEDReinf_nfe", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoTtsr_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoTtsr_nfe", System.Data.SqlDbType.VarChar, 9)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_nfe", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property TipoContribuinteICMS_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoContribuinteICMS_nfe", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodTributacaoMunicipio_nfe() As UAUADODB.Parameter
            Get
                ' CodTributacaoMunicipio_nfe is text of up to 20 characters, so a code given with
                ' leading zeros keeps them.
                Return UAUADODBUtil.CriaADODBAParameter("@CodTributacaoMunicipio_nfe", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property CEIObra_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CEIObra_nfe", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_nfe", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RatearImpostosRetidos_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RatearImpostosRetidos_nfe", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoTnrr_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoTnrr_nfe", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PgtoPremiacaoREINF_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PgtoPremiacaoREINF_nfe", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataSorteioREINF_nfe() As UAUADODB.Parameter
            Get
                ' DataSorteioREINF_nfe is a DateTime column that can be null, as its IsColumnNull
                ' check in GetInfoData shows.
                Return UAUADODBUtil.CriaADODBAParameter("@DataSorteioREINF_nfe", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorPremioREINF_nfe() As UAUADODB.Parameter
            Get
                ' This uses the same adDouble form and arguments as ValorTotNota_nfe, so the two
                ' should be kept in step.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorPremioREINF_nfe", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property CodigoNbs_nfe() As UAUADODB.Parameter
            Get
                ' CodigoNbs_nfe has the same 9-character width as CodigoTtsr_nfe.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoNbs_nfe", System.Data.SqlDbType.VarChar, 9)
            End Get
        End Property

        Public Shared ReadOnly Property FinalidadeNFe_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FinalidadeNFe_nfe", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoDebito_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoDebito_nfe", System.Data.SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property TipoCredito_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCredito_nfe", System.Data.SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property STCBS_nfe() As UAUADODB.Parameter
            Get
                ' STCBS_nfe is 3 characters wide and ClassTribCBS_nfe is 6, so neither can take a
                ' longer code.
                Return UAUADODBUtil.CriaADODBAParameter("@STCBS_nfe", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTCBS_nfe() As UAUADODB.Parameter
            Get
                ' NumSTCBS_nfe and NumCTCBS_nfe are both Int and are both null-checked in
                ' GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTCBS_nfe", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ClassTribCBS_nfe() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ClassTribCBS_nfe", System.Data.SqlDbType.VarChar, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumCTCBS_nfe() As UAUADODB.Parameter
            Get
                ' NumCTCBS_nfe is the last parameter, matching the last column copied by
                ' GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCTCBS_nfe", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
End Class
#End Region 

    <Microsoft.VisualBasic.ComClass()> _
    Partial Public class NotasFiscaisEntColumnNames

        ''' <summary>
        ''' These are instance properties rather than Shared, because ComClass exposes only instance
        ''' members to COM clients. Each returns its own name as a string. That string must stay
        ''' identical to the name passed to IsColumnNull and to the parameter name without its "@".
        ''' </summary>
        Public ReadOnly Property Empresa_nfe() As String
            Get
                ' Empresa_nfe is never passed to IsColumnNull in GetInfoData, because that column
                ' is copied unconditionally. This name still has to match "@Empresa_nfe" with the
                ' prefix removed.
                Return "Empresa_nfe"
            End Get
        End Property

        Public ReadOnly Property Serie_nfe() As String
            Get
                Return "Serie_nfe"
            End Get
        End Property

        Public ReadOnly Property CodPes_nfe() As String
            Get
                Return "CodPes_nfe"
            End Get
        End Property

        Public ReadOnly Property Especie_nfe() As String
            Get
                Return "Especie_nfe"
            End Get
        End Property

        Public ReadOnly Property NumNfAux_nfe() As String
            Get
                ' NumNfAux_nfe appears in three places that must agree: this string, the
                ' IsColumnNull("NumNfAux_nfe") call and the parameter "@NumNfAux_nfe". A typo in
                ' the IsColumnNull string would check a different name from the one this property
                ' reports.
                Return "NumNfAux_nfe"
            End Get
        End Property

        Public ReadOnly Property Usuario_nfe() As String
            Get
                Return "Usuario_nfe"
            End Get
        End Property

        Public ReadOnly Property Tipo_nfe() As String
            Get
                ' A COM client reading Tipo_nfe gets "Tipo_nfe", the same key GetInfoData uses
                ' before copying that SmallInt column.
                Return "Tipo_nfe"
            End Get
        End Property

        Public ReadOnly Property IESubst_nfe() As String
            Get
                Return "IESubst_nfe"
            End Get
        End Property

        Public ReadOnly Property DataEmis_nfe() As String
            Get
                Return "DataEmis_nfe"
            End Get
        End Property

        Public ReadOnly Property DataSaiEnt_nfe() As String
            Get
                Return "DataSaiEnt_nfe"
            End Get
        End Property

        Public ReadOnly Property PracaPgto_nfe() As String
            Get
                Return "PracaPgto_nfe"
            End Get
        End Property

        Public ReadOnly Property UfPgto_nfe() As String
            Get
                Return "UfPgto_nfe"
            End Get
        End Property

        Public ReadOnly Property ValorTotNota_nfe() As String
            Get
                ' ValorTotNota_nfe names the column whose parameter is built from adDouble rather
                ' than a SqlDbType. The name itself follows the same rule as the other names.
                Return "ValorTotNota_nfe"
            End Get
        End Property

        Public ReadOnly Property UFNf_nfe() As String
            Get
                Return "UFNf_nfe"
            End Get
        End Property

        Public ReadOnly Property Obs_nfe() As String
            Get
                Return "Obs_nfe"
            End Get
        End Property

        Public ReadOnly Property Status_nfe() As String
            Get
                ' GetInfoData copies Status_nfe without a null check, so this name is matched only
                ' by the parameter and by no IsColumnNull call.
                Return "Status_nfe"
            End Get
        End Property

        Public ReadOnly Property CodServAux_nfe() As String
            Get
                Return "CodServAux_nfe"
            End Get
        End Property

        Public ReadOnly Property DataCad_nfe() As String
            Get
                Return "DataCad_nfe"
            End Get
        End Property

        Public ReadOnly Property UsrCadStatus_nfe() As String
            Get
                Return "UsrCadStatus_nfe"
            End Get
        End Property

        Public ReadOnly Property DataCadStatus_nfe() As String
            Get
                ' DataCadStatus_nfe is paired with UsrCadStatus_nfe just above, and GetInfoData
                ' null-checks both using these exact strings.
                Return "DataCadStatus_nfe"
            End Get
        End Property

        Public ReadOnly Property EmpresaEscr_nfe() As String
            Get
                Return "EmpresaEscr_nfe"
            End Get
        End Property

        Public ReadOnly Property Num_nfe() As String
            Get
                Return "Num_nfe"
            End Get
        End Property

        Public ReadOnly Property EspecieAux_nfe() As String
            Get
                Return "EspecieAux_nfe"
            End Get
        End Property

        Public ReadOnly Property SerieAux_nfe() As String
            Get
                Return "SerieAux_nfe"
            End Get
        End Property

        Public ReadOnly Property NumMnf_nfe() As String
            Get
                Return "NumMnf_nfe"
            End Get
        End Property

        Public ReadOnly Property NfEletronica_nfe() As String
            Get
                ' Each string here repeats the casing of its own parameter name character for
                ' character, for example "NfEletronica_nfe" here and "NFePropria_nfe" below.
                Return "NfEletronica_nfe"
            End Get
        End Property

        Public ReadOnly Property NaturezaOperacaoAux_nfe() As String
            Get
                Return "NaturezaOperacaoAux_nfe"
            End Get
        End Property

        Public ReadOnly Property OptanteSimplesNacional_nfe() As String
            Get
                ' GetInfoData copies OptanteSimplesNacional_nfe and SPEDPisCofins_nfe below it
                ' directly, so neither name is used with IsColumnNull.
                Return "OptanteSimplesNacional_nfe"
            End Get
        End Property

        Public ReadOnly Property SPEDPisCofins_nfe() As String
            Get
                Return "SPEDPisCofins_nfe"
            End Get
        End Property

        Public ReadOnly Property ObraRelAdm_nfe() As String
            Get
                Return "ObraRelAdm_nfe"
            End Get
        End Property

        Public ReadOnly Property NumRelAdm_nfe() As String
            Get
                ' NumRelAdm_nfe and ObraRelAdm_nfe are separate null checks in GetInfoData, each
                ' keyed by its own string here.
                Return "NumRelAdm_nfe"
            End Get
        End Property

        Public ReadOnly Property ChaveNFe_nfe() As String
            Get
                Return "ChaveNFe_nfe"
            End Get
        End Property

        Public ReadOnly Property NumCid_nfe() As String
            Get
                Return "NumCid_nfe"
            End Get
        End Property

        Public ReadOnly Property ClasseConsumo_nfe() As String
            Get
                Return "ClasseConsumo_nfe"
            End Get
        End Property

        Public ReadOnly Property TipoLigacao_nfe() As String
            Get
                ' TipoLigacao_nfe and TipoAssinante_nfe sit between ClasseConsumo_nfe and
                ' GrupoTensao_nfe, the same order used in GetInfoData and Parameters.
                Return "TipoLigacao_nfe"
            End Get
        End Property

        Public ReadOnly Property GrupoTensao_nfe() As String
            Get
                Return "GrupoTensao_nfe"
            End Get
        End Property

        Public ReadOnly Property TipoAssinante_nfe() As String
            Get
                Return "TipoAssinante_nfe"
            End Get
        End Property

        Public ReadOnly Property Anexos_nfe() As String
            Get
                ' GetInfoData null-checks Anexos_nfe with this exact string before it copies the
                ' TinyInt value.
                Return "Anexos_nfe"
            End Get
        End Property

        Public ReadOnly Property NFePropria_nfe() As String
            Get
                ' NFePropria_nfe is a Bit column copied directly, so, like Empresa_nfe, its name
                ' is matched only against "@NFePropria_nfe".
                Return "NFePropria_nfe"
            End Get
        End Property
End Class

End Class
