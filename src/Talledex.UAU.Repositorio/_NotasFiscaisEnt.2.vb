' Exposes database columns of one record as properties on a MustInherit partial entity derived
' from SqlClientEntity, and declares no fields of its own. The first group reads and writes each
' column in its own .NET type: it hands a member of fields and the column's name to GetField, then
' passes the result to the base class's typed getter or setter. The second group, the s_
' properties, presents other columns as text: a null column reads as String.Empty, a blank input
' nulls the column, and other text is converted by a SetXAsString helper and stored through the
' column's typed property. Every property is Overridable, so a derived class can change how any
' single column is read or written.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _NotasFiscaisEnt
    Inherits SqlClientEntity

#Region "Campos Diretos"

#End Region

#Region "Schema.Column: TipoContribuinteICMS_nfe"
    ''' <summary>
    ''' The getter and setter both pass the same pair to GetField: the fields member and the literal
    ''' column name. Renaming the column means editing both accessors in the same way, or reads and
    ''' writes will resolve different columns. Because the property type is Byte, a caller cannot
    ''' hand SetByte anything outside 0 to 255. Unlike the s_ wrappers further down, these typed
    ''' accessors never call IsColumnNull.
    ''' </summary>
    Public Overridable Property TipoContribuinteICMS_nfe() As Byte
        Get
            Return GetByte(GetField(fields.TipoContribuinteICMS_nfe, "TipoContribuinteICMS_nfe"))
        End Get
        Set
            SetByte(GetField(fields.TipoContribuinteICMS_nfe, "TipoContribuinteICMS_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: CodTributacaoMunicipio_nfe"
    ''' <summary>
    ''' Strings go straight to SetString with no blank check. So an empty string written here is
    ''' passed on as it is, whereas writing it through an s_ wrapper would null the column instead.
    ''' </summary>
    Public Overridable Property CodTributacaoMunicipio_nfe() As String
        Get
            Return GetString(GetField(fields.CodTributacaoMunicipio_nfe, "CodTributacaoMunicipio_nfe"))
        End Get
        Set
            SetString(GetField(fields.CodTributacaoMunicipio_nfe, "CodTributacaoMunicipio_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: CEIObra_nfe"
    ''' <summary>
    ''' This follows the same GetString and SetString pairing as CodTributacaoMunicipio_nfe, keyed
    ''' by the literal "CEIObra_nfe" in both accessors.
    ''' </summary>
    Public Overridable Property CEIObra_nfe() As String
        Get
            Return GetString(GetField(fields.CEIObra_nfe, "CEIObra_nfe"))
        End Get
        Set
            SetString(GetField(fields.CEIObra_nfe, "CEIObra_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: Origem_nfe"
    ''' <summary>
    ''' A second Byte column that uses the same GetByte and SetByte pairing as
    ''' TipoContribuinteICMS_nfe, so the setter likewise only ever receives values from 0 to 255.
    ''' </summary>
    Public Overridable Property Origem_nfe() As Byte
        Get
            Return GetByte(GetField(fields.Origem_nfe, "Origem_nfe"))
        End Get
        Set
            SetByte(GetField(fields.Origem_nfe, "Origem_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: RatearImpostosRetidos_nfe"
    ''' <summary>
    ''' Boolean columns use the GetBoolean and SetBoolean pair. The property can only hand back True
    ''' or False, so at this level it cannot report a null column as a separate state.
    ''' </summary>
    Public Overridable Property RatearImpostosRetidos_nfe() As Boolean
        Get
            Return GetBoolean(GetField(fields.RatearImpostosRetidos_nfe, "RatearImpostosRetidos_nfe"))
        End Get
        Set
            SetBoolean(GetField(fields.RatearImpostosRetidos_nfe, "RatearImpostosRetidos_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: CodigoTnrr_nfe"
    ''' <summary>
    ''' Same string pattern, keyed by "CodigoTnrr_nfe". The name literal must stay identical in the
    ''' Get and Set accessors.
    ''' </summary>
    Public Overridable Property CodigoTnrr_nfe() As String
        Get
            Return GetString(GetField(fields.CodigoTnrr_nfe, "CodigoTnrr_nfe"))
        End Get
        Set
            SetString(GetField(fields.CodigoTnrr_nfe, "CodigoTnrr_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: PgtoPremiacaoREINF_nfe"
    ''' <summary>
    ''' A second Boolean column, read and written through GetBoolean and SetBoolean exactly like
    ''' RatearImpostosRetidos_nfe.
    ''' </summary>
    Public Overridable Property PgtoPremiacaoREINF_nfe() As Boolean
        Get
            Return GetBoolean(GetField(fields.PgtoPremiacaoREINF_nfe, "PgtoPremiacaoREINF_nfe"))
        End Get
        Set
            SetBoolean(GetField(fields.PgtoPremiacaoREINF_nfe, "PgtoPremiacaoREINF_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: DataSorteioREINF_nfe"
    ''' <summary>
    ''' Date is a value type in Visual Basic, so this property always returns or takes a concrete
    ''' date. This file gives the column no string wrapper that maps a blank input to null.
    ''' </summary>
    Public Overridable Property DataSorteioREINF_nfe() As Date
        Get
            Return GetDateTime(GetField(fields.DataSorteioREINF_nfe, "DataSorteioREINF_nfe"))
        End Get
        Set
            SetDateTime(GetField(fields.DataSorteioREINF_nfe, "DataSorteioREINF_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: ValorPremioREINF_nfe"
    ''' <summary>
    ''' The Double value goes to SetDouble as given, with no rounding done here. Any fixed number of
    ''' decimal places is left to the base helpers or the database column.
    ''' </summary>
    Public Overridable Property ValorPremioREINF_nfe() As Double
        Get
            Return GetDouble(GetField(fields.ValorPremioREINF_nfe, "ValorPremioREINF_nfe"))
        End Get
        Set
            SetDouble(GetField(fields.ValorPremioREINF_nfe, "ValorPremioREINF_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: CodigoNbs_nfe"
    ''' <summary>
    ''' Same string pattern, keyed by "CodigoNbs_nfe". Values written here are never converted to
    ''' null.
    ''' </summary>
    Public Overridable Property CodigoNbs_nfe() As String
        Get
            Return GetString(GetField(fields.CodigoNbs_nfe, "CodigoNbs_nfe"))
        End Get
        Set
            SetString(GetField(fields.CodigoNbs_nfe, "CodigoNbs_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: FinalidadeNFe_nfe"
    ''' <summary>
    ''' A third Byte column that follows the GetByte and SetByte pairing, so its range is again
    ''' limited to 0 to 255 by the property type.
    ''' </summary>
    Public Overridable Property FinalidadeNFe_nfe() As Byte
        Get
            Return GetByte(GetField(fields.FinalidadeNFe_nfe, "FinalidadeNFe_nfe"))
        End Get
        Set
            SetByte(GetField(fields.FinalidadeNFe_nfe, "FinalidadeNFe_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: TipoDebito_nfe"
    ''' <summary>
    ''' TipoDebito_nfe and TipoCredito_nfe below are separate columns with separate name literals.
    ''' Copying one block to make the other requires changing both the fields member and the string
    ''' in both accessors.
    ''' </summary>
    Public Overridable Property TipoDebito_nfe() As String
        Get
            Return GetString(GetField(fields.TipoDebito_nfe, "TipoDebito_nfe"))
        End Get
        Set
            SetString(GetField(fields.TipoDebito_nfe, "TipoDebito_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: TipoCredito_nfe"
    Public Overridable Property TipoCredito_nfe() As String
        Get
            Return GetString(GetField(fields.TipoCredito_nfe, "TipoCredito_nfe"))
        End Get
        Set
            SetString(GetField(fields.TipoCredito_nfe, "TipoCredito_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: STCBS_nfe"
    ''' <summary>
    ''' This is the text column STCBS_nfe. The Integer column NumSTCBS_nfe that follows is a
    ''' different column, and setting one does not touch the other.
    ''' </summary>
    Public Overridable Property STCBS_nfe() As String
        Get
            Return GetString(GetField(fields.STCBS_nfe, "STCBS_nfe"))
        End Get
        Set
            SetString(GetField(fields.STCBS_nfe, "STCBS_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: NumSTCBS_nfe"
    ''' <summary>
    ''' Integer columns use GetInteger and SetInteger. The property type already limits callers to
    ''' the Int32 range before SetInteger is reached.
    ''' </summary>
    Public Overridable Property NumSTCBS_nfe() As Integer
        Get
            Return GetInteger(GetField(fields.NumSTCBS_nfe, "NumSTCBS_nfe"))
        End Get
        Set
            SetInteger(GetField(fields.NumSTCBS_nfe, "NumSTCBS_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: ClassTribCBS_nfe"
    ''' <summary>
    ''' Same string pattern, keyed by "ClassTribCBS_nfe", with no null handling at this level.
    ''' </summary>
    Public Overridable Property ClassTribCBS_nfe() As String
        Get
            Return GetString(GetField(fields.ClassTribCBS_nfe, "ClassTribCBS_nfe"))
        End Get
        Set
            SetString(GetField(fields.ClassTribCBS_nfe, "ClassTribCBS_nfe"), value)
        End Set
    End Property

#End Region

#Region "Schema.Column: NumCTCBS_nfe"
    ''' <summary>
    ''' The last typed accessor, keyed by "NumCTCBS_nfe". Its name differs from NumSTCBS_nfe by a
    ''' single letter, so check the literal carefully when editing.
    ''' </summary>
    Public Overridable Property NumCTCBS_nfe() As Integer
        Get
            Return GetInteger(GetField(fields.NumCTCBS_nfe, "NumCTCBS_nfe"))
        End Get
        Set
            SetInteger(GetField(fields.NumCTCBS_nfe, "NumCTCBS_nfe"), value)
        End Set
    End Property

#End Region

#Region "Metodos Sets"
#Region "Schema.Column: Empresa_nfe"
    ''' <summary>
    ''' The s_ properties use the string String.Empty to stand for a database null. Worked example:
    ''' writing "" calls SetColumnNull("Empresa_nfe"), and a later read sees IsColumnNull true and
    ''' returns "". Writing "12" instead assigns Empresa_nfe the result of SetShortAsString("12").
    ''' </summary>
    Public Overridable Property s_Empresa_nfe() As String
        Get
            ' The null test runs before any conversion, so GetShortAsString is only reached when
            ' the column holds a value. The test uses the column name literal, which must match
            ' the one given to GetField below.
            If (IsColumnNull("Empresa_nfe")) Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.Empresa_nfe, "Empresa_nfe"))
        End Get
        Set
            ' The Visual Basic = operator treats a Nothing string as equal to String.Empty, so
            ' assigning Nothing also nulls the column. Text made only of spaces is not equal to
            ' String.Empty and goes on to conversion.
            If (String.Empty = value) Then
                SetColumnNull("Empresa_nfe")
            Else
                ' The converted value is stored through the typed Empresa_nfe property rather than
                ' by a direct base call. Any override of that property therefore also applies to
                ' writes made through this wrapper.
                Empresa_nfe = SetShortAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: Serie_nfe"
    ''' <summary>
    ''' For a text column, a blank input always becomes null and never an empty string. As a result,
    ''' reading back gives String.Empty both for a null column and for a written blank.
    ''' </summary>
    Public Overridable Property s_Serie_nfe() As String
        Get
            If (IsColumnNull("Serie_nfe")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.Serie_nfe, "Serie_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("Serie_nfe")
            Else
                Serie_nfe = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: CodPes_nfe"
    ''' <summary>
    ''' Integer variant: the text is parsed with SetIntegerAsString and stored through CodPes_nfe. A
    ''' null column reads back as "".
    ''' </summary>
    Public Overridable Property s_CodPes_nfe() As String
        Get
            If (IsColumnNull("CodPes_nfe")) Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.CodPes_nfe, "CodPes_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("CodPes_nfe")
            Else
                CodPes_nfe = SetIntegerAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: Especie_nfe"
    ''' <summary>
    ''' String variant keyed by "Especie_nfe". It passes through GetStringAsString and
    ''' SetStringAsString with the same rule that blank means null.
    ''' </summary>
    Public Overridable Property s_Especie_nfe() As String
        Get
            If (IsColumnNull("Especie_nfe")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.Especie_nfe, "Especie_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("Especie_nfe")
            Else
                Especie_nfe = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: NumNfAux_nfe"
    ''' <summary>
    ''' Same string variant for "NumNfAux_nfe". This wrapper is the only path in this file that can
    ''' null this column.
    ''' </summary>
    Public Overridable Property s_NumNfAux_nfe() As String
        Get
            If (IsColumnNull("NumNfAux_nfe")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.NumNfAux_nfe, "NumNfAux_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("NumNfAux_nfe")
            Else
                NumNfAux_nfe = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: Usuario_nfe"
    ''' <summary>
    ''' Same string variant for "Usuario_nfe". The literal appears in IsColumnNull, GetField and
    ''' SetColumnNull, and all three must agree.
    ''' </summary>
    Public Overridable Property s_Usuario_nfe() As String
        Get
            If (IsColumnNull("Usuario_nfe")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.Usuario_nfe, "Usuario_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("Usuario_nfe")
            Else
                Usuario_nfe = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: Tipo_nfe"
    ''' <summary>
    ''' Short variant like s_Empresa_nfe: GetShortAsString on read, and SetShortAsString into
    ''' Tipo_nfe on write.
    ''' </summary>
    Public Overridable Property s_Tipo_nfe() As String
        Get
            If (IsColumnNull("Tipo_nfe")) Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.Tipo_nfe, "Tipo_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("Tipo_nfe")
            Else
                Tipo_nfe = SetShortAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: IESubst_nfe"
    ''' <summary>
    ''' Same string variant for "IESubst_nfe".
    ''' </summary>
    Public Overridable Property s_IESubst_nfe() As String
        Get
            If (IsColumnNull("IESubst_nfe")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.IESubst_nfe, "IESubst_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("IESubst_nfe")
            Else
                IESubst_nfe = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: DataEmis_nfe"
    ''' <summary>
    ''' DateTime variant: the text read back comes from GetDateTimeAsString. Non-blank input is
    ''' turned into a date by SetDateTimeAsString before it is assigned to DataEmis_nfe.
    ''' </summary>
    Public Overridable Property s_DataEmis_nfe() As String
        Get
            If (IsColumnNull("DataEmis_nfe")) Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataEmis_nfe, "DataEmis_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("DataEmis_nfe")
            Else
                DataEmis_nfe = SetDateTimeAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: DataSaiEnt_nfe"
    ''' <summary>
    ''' Same DateTime variant for "DataSaiEnt_nfe".
    ''' </summary>
    Public Overridable Property s_DataSaiEnt_nfe() As String
        Get
            If (IsColumnNull("DataSaiEnt_nfe")) Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataSaiEnt_nfe, "DataSaiEnt_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("DataSaiEnt_nfe")
            Else
                DataSaiEnt_nfe = SetDateTimeAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: PracaPgto_nfe"
    ''' <summary>
    ''' PracaPgto_nfe and UfPgto_nfe below are independent columns. Nulling one through its wrapper
    ''' leaves the other as it is.
    ''' </summary>
    Public Overridable Property s_PracaPgto_nfe() As String
        Get
            If (IsColumnNull("PracaPgto_nfe")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.PracaPgto_nfe, "PracaPgto_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("PracaPgto_nfe")
            Else
                PracaPgto_nfe = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: UfPgto_nfe"
    Public Overridable Property s_UfPgto_nfe() As String
        Get
            If (IsColumnNull("UfPgto_nfe")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.UfPgto_nfe, "UfPgto_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("UfPgto_nfe")
            Else
                UfPgto_nfe = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: ValorTotNota_nfe"
    ''' <summary>
    ''' Double variant: GetDoubleAsString formats the stored number as text on read, and
    ''' SetDoubleAsString parses the input on write.
    ''' </summary>
    Public Overridable Property s_ValorTotNota_nfe() As String
        Get
            If (IsColumnNull("ValorTotNota_nfe")) Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.ValorTotNota_nfe, "ValorTotNota_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("ValorTotNota_nfe")
            Else
                ValorTotNota_nfe = SetDoubleAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: UFNf_nfe"
    ''' <summary>
    ''' Same string variant for "UFNf_nfe", a column separate from UfPgto_nfe above.
    ''' </summary>
    Public Overridable Property s_UFNf_nfe() As String
        Get
            If (IsColumnNull("UFNf_nfe")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.UFNf_nfe, "UFNf_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("UFNf_nfe")
            Else
                UFNf_nfe = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: Obs_nfe"
    ''' <summary>
    ''' Same string variant for "Obs_nfe".
    ''' </summary>
    Public Overridable Property s_Obs_nfe() As String
        Get
            If (IsColumnNull("Obs_nfe")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.Obs_nfe, "Obs_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("Obs_nfe")
            Else
                Obs_nfe = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: Status_nfe"
    ''' <summary>
    ''' Byte variant: SetByteAsString converts the text before it reaches the Byte-typed Status_nfe
    ''' property.
    ''' </summary>
    Public Overridable Property s_Status_nfe() As String
        Get
            If (IsColumnNull("Status_nfe")) Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.Status_nfe, "Status_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("Status_nfe")
            Else
                Status_nfe = SetByteAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: CodServAux_nfe"
    ''' <summary>
    ''' Same string variant for "CodServAux_nfe".
    ''' </summary>
    Public Overridable Property s_CodServAux_nfe() As String
        Get
            If (IsColumnNull("CodServAux_nfe")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.CodServAux_nfe, "CodServAux_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("CodServAux_nfe")
            Else
                CodServAux_nfe = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: DataCad_nfe"
    ''' <summary>
    ''' Same DateTime variant for "DataCad_nfe".
    ''' </summary>
    Public Overridable Property s_DataCad_nfe() As String
        Get
            If (IsColumnNull("DataCad_nfe")) Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataCad_nfe, "DataCad_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("DataCad_nfe")
            Else
                DataCad_nfe = SetDateTimeAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: UsrCadStatus_nfe"
    ''' <summary>
    ''' Same string variant for "UsrCadStatus_nfe".
    ''' </summary>
    Public Overridable Property s_UsrCadStatus_nfe() As String
        Get
            If (IsColumnNull("UsrCadStatus_nfe")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.UsrCadStatus_nfe, "UsrCadStatus_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("UsrCadStatus_nfe")
            Else
                UsrCadStatus_nfe = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: DataCadStatus_nfe"
    ''' <summary>
    ''' Same DateTime variant for "DataCadStatus_nfe".
    ''' </summary>
    Public Overridable Property s_DataCadStatus_nfe() As String
        Get
            If (IsColumnNull("DataCadStatus_nfe")) Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataCadStatus_nfe, "DataCadStatus_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("DataCadStatus_nfe")
            Else
                DataCadStatus_nfe = SetDateTimeAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: EmpresaEscr_nfe"
    ''' <summary>
    ''' Short variant for "EmpresaEscr_nfe", a separate column from Empresa_nfe even though both go
    ''' through the short conversion.
    ''' </summary>
    Public Overridable Property s_EmpresaEscr_nfe() As String
        Get
            If (IsColumnNull("EmpresaEscr_nfe")) Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.EmpresaEscr_nfe, "EmpresaEscr_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("EmpresaEscr_nfe")
            Else
                EmpresaEscr_nfe = SetShortAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: Num_nfe"
    ''' <summary>
    ''' Integer variant for "Num_nfe", following the same pattern as s_CodPes_nfe.
    ''' </summary>
    Public Overridable Property s_Num_nfe() As String
        Get
            If (IsColumnNull("Num_nfe")) Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.Num_nfe, "Num_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("Num_nfe")
            Else
                Num_nfe = SetIntegerAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: EspecieAux_nfe"
    ''' <summary>
    ''' Same string variant for "EspecieAux_nfe", a column separate from Especie_nfe.
    ''' </summary>
    Public Overridable Property s_EspecieAux_nfe() As String
        Get
            If (IsColumnNull("EspecieAux_nfe")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.EspecieAux_nfe, "EspecieAux_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("EspecieAux_nfe")
            Else
                EspecieAux_nfe = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: SerieAux_nfe"
    ''' <summary>
    ''' Same string variant for "SerieAux_nfe", a column separate from Serie_nfe.
    ''' </summary>
    Public Overridable Property s_SerieAux_nfe() As String
        Get
            If (IsColumnNull("SerieAux_nfe")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.SerieAux_nfe, "SerieAux_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("SerieAux_nfe")
            Else
                SerieAux_nfe = SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: NumMnf_nfe"
    ''' <summary>
    ''' Integer variant for "NumMnf_nfe".
    ''' </summary>
    Public Overridable Property s_NumMnf_nfe() As String
        Get
            If (IsColumnNull("NumMnf_nfe")) Then
                Return String.Empty
            End If
            Return GetIntegerAsString(GetField(fields.NumMnf_nfe, "NumMnf_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("NumMnf_nfe")
            Else
                NumMnf_nfe = SetIntegerAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Schema.Column: NfEletronica_nfe"
    ''' <summary>
    ''' Boolean variant: GetBooleanAsString renders the stored flag as text. Non-blank input goes
    ''' through SetBooleanAsString before it is assigned to NfEletronica_nfe, and a blank nulls the
    ''' column.
    ''' </summary>
    Public Overridable Property s_NfEletronica_nfe() As String
        Get
            If (IsColumnNull("NfEletronica_nfe")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.NfEletronica_nfe, "NfEletronica_nfe"))
        End Get
        Set
            If (String.Empty = value) Then
                SetColumnNull("NfEletronica_nfe")
            Else
                NfEletronica_nfe = SetBooleanAsString(value)
            End If
        End Set
    End Property

#End Region

#End Region

End Class
