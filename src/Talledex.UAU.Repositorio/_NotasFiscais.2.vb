Imports System.Text

Partial Public MustInherit Class _NotasFiscais
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Stringfied Property Getters and Setters"

    ''' <summary>
    ''' Maps to DescrMeioPagamento_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property DescrMeioPagamento_nf() As String
        Get
            ' Unlike the s_ properties below, no IsColumnNull check guards this read, so a
            ' null column goes straight to GetString.
            Return Me.GetString(Me.GetField(Me.fields.DescrMeioPagamento_nf, "DescrMeioPagamento_nf"))
        End Get
        Set(ByVal value As String)
            ' There is no empty-to-null rule here: an empty string is passed to SetString as
            ' given, while s_ setters turn it into a column null.
            Me.SetString(Me.GetField(Me.fields.DescrMeioPagamento_nf, "DescrMeioPagamento_nf"), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to Origem_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property Origem_nf() As Byte
        Get
            ' Typed Byte read with no null guard; a null column reaches GetByte as is.
            Return Me.GetByte(Me.GetField(Me.fields.Origem_nf, "Origem_nf"))
        End Get
        Set(ByVal value As Byte)
            ' The value is always 0 to 255 by its type, so no range check is needed before
            ' SetByte.
            Me.SetByte(Me.GetField(Me.fields.Origem_nf, "Origem_nf"), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to CodigoNbs_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property CodigoNbs_nf() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodigoNbs_nf, "CodigoNbs_nf"))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(Me.fields.CodigoNbs_nf, "CodigoNbs_nf"), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to CodigoTctn_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property CodigoTctn_nf() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodigoTctn_nf, "CodigoTctn_nf"))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(Me.fields.CodigoTctn_nf, "CodigoTctn_nf"), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to CodPesIntermediario_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property CodPesIntermediario_nf() As Integer
        Get
            ' Integer read with no null guard; a null column reaches GetInteger as is.
            Return Me.GetInteger(Me.GetField(Me.fields.CodPesIntermediario_nf, "CodPesIntermediario_nf"))
        End Get
        Set(ByVal value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.CodPesIntermediario_nf, "CodPesIntermediario_nf"), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to Empresa_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_Empresa_nf() As String
        Get
            ' The null check runs first, so GetShortAsString is only reached for a non-null
            ' column. A null Empresa_nf reads as String.Empty, which is what the setter stores
            ' a null for, so writing "" and reading it back gives "". The literal "Empresa_nf"
            ' appears here, in GetField and in SetColumnNull, and a rename must change all
            ' three.
            If Me.IsColumnNull("Empresa_nf") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.Empresa_nf, "Empresa_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so both Nothing and
            ' "" store a database null. Text that is only blanks, such as " ", is not equal
            ' and goes on to SetShortAsString.
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_nf")
            Else
                ' Non-empty text is converted by SetShortAsString and the result is assigned
                ' through the Empresa_nf property, the same path a typed assignment takes.
                Me.Empresa_nf = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to Serie_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_Serie_nf() As String
        Get
            ' A null Serie_nf reads as String.Empty without calling GetStringAsString.
            If Me.IsColumnNull("Serie_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Serie_nf, "Serie_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' Even for this text column, String.Empty stores null, so this property can never
            ' write an empty series. A caller reading it back sees String.Empty either way.
            If String.Empty = value Then
                Me.SetColumnNull("Serie_nf")
            Else
                Me.Serie_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to Tipo_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_Tipo_nf() As String
        Get
            ' A null Tipo_nf reads as String.Empty, not as a formatted zero.
            If Me.IsColumnNull("Tipo_nf") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.Tipo_nf, "Tipo_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than 0; only other text reaches
            ' SetShortAsString.
            If String.Empty = value Then
                Me.SetColumnNull("Tipo_nf")
            Else
                Me.Tipo_nf = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to Status_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_Status_nf() As String
        Get
            ' A null Status_nf reads as String.Empty, not as a formatted zero.
            If Me.IsColumnNull("Status_nf") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.Status_nf, "Status_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than 0; only other text reaches
            ' SetShortAsString.
            If String.Empty = value Then
                Me.SetColumnNull("Status_nf")
            Else
                Me.Status_nf = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to IESubst_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_IESubst_nf() As String
        Get
            If Me.IsColumnNull("IESubst_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.IESubst_nf, "IESubst_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty IESubst_nf cannot be written through this
            ' property.
            If String.Empty = value Then
                Me.SetColumnNull("IESubst_nf")
            Else
                Me.IESubst_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to DataEmis_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_DataEmis_nf() As String
        Get
            ' Only a non-null date is formatted. An unset emission date reads as String.Empty,
            ' not as a default DateTime value.
            If Me.IsColumnNull("DataEmis_nf") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataEmis_nf, "DataEmis_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' Clearing the date means assigning "" or Nothing, which stores null; only other
            ' text is parsed by SetDateTimeAsString.
            If String.Empty = value Then
                Me.SetColumnNull("DataEmis_nf")
            Else
                Me.DataEmis_nf = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to DataSaiEnt_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_DataSaiEnt_nf() As String
        Get
            ' Only a non-null date is formatted; a null DataSaiEnt_nf reads as String.Empty.
            If Me.IsColumnNull("DataSaiEnt_nf") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataSaiEnt_nf, "DataSaiEnt_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null; only other text is parsed by SetDateTimeAsString.
            If String.Empty = value Then
                Me.SetColumnNull("DataSaiEnt_nf")
            Else
                Me.DataSaiEnt_nf = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to CodPes_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_CodPes_nf() As String
        Get
            If Me.IsColumnNull("CodPes_nf") Then
                Return String.Empty
            Else
                ' Reached only for a non-null column; a null CodPes_nf reads as String.Empty,
                ' never as "0" from a default Integer.
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.CodPes_nf, "CodPes_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than 0. Text such as "123" is handed to
            ' SetIntegerAsString and its result is assigned to CodPes_nf.
            If String.Empty = value Then
                Me.SetColumnNull("CodPes_nf")
            Else
                Me.CodPes_nf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to PracaPgto_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_PracaPgto_nf() As String
        Get
            If Me.IsColumnNull("PracaPgto_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.PracaPgto_nf, "PracaPgto_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty PracaPgto_nf cannot be written through
            ' this property.
            If String.Empty = value Then
                Me.SetColumnNull("PracaPgto_nf")
            Else
                Me.PracaPgto_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to UfPgto_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_UfPgto_nf() As String
        Get
            If Me.IsColumnNull("UfPgto_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.UfPgto_nf, "UfPgto_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty UfPgto_nf cannot be written through this
            ' property.
            If String.Empty = value Then
                Me.SetColumnNull("UfPgto_nf")
            Else
                Me.UfPgto_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to ValorTotNota_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_ValorTotNota_nf() As String
        Get
            ' A null total reads as String.Empty without calling GetDoubleAsString.
            If Me.IsColumnNull("ValorTotNota_nf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorTotNota_nf, "ValorTotNota_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than a zero total; only other text reaches
            ' SetDoubleAsString.
            If String.Empty = value Then
                Me.SetColumnNull("ValorTotNota_nf")
            Else
                Me.ValorTotNota_nf = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to Especie_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_Especie_nf() As String
        Get
            If Me.IsColumnNull("Especie_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Especie_nf, "Especie_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty Especie_nf cannot be written through this
            ' property.
            If String.Empty = value Then
                Me.SetColumnNull("Especie_nf")
            Else
                Me.Especie_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to Usuario_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_Usuario_nf() As String
        Get
            If Me.IsColumnNull("Usuario_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Usuario_nf, "Usuario_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty Usuario_nf cannot be written through this
            ' property.
            If String.Empty = value Then
                Me.SetColumnNull("Usuario_nf")
            Else
                Me.Usuario_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to Obs_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_Obs_nf() As String
        Get
            If Me.IsColumnNull("Obs_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Obs_nf, "Obs_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null; clearing the observation text leaves the column null,
            ' not "".
            If String.Empty = value Then
                Me.SetColumnNull("Obs_nf")
            Else
                Me.Obs_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to CondPgto_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_CondPgto_nf() As String
        Get
            If Me.IsColumnNull("CondPgto_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CondPgto_nf, "CondPgto_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty CondPgto_nf cannot be written through this
            ' property.
            If String.Empty = value Then
                Me.SetColumnNull("CondPgto_nf")
            Else
                Me.CondPgto_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to CodFisc_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_CodFisc_nf() As String
        Get
            If Me.IsColumnNull("CodFisc_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodFisc_nf, "CodFisc_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty CodFisc_nf cannot be written through this
            ' property.
            If String.Empty = value Then
                Me.SetColumnNull("CodFisc_nf")
            Else
                Me.CodFisc_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to CodServAux_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_CodServAux_nf() As String
        Get
            If Me.IsColumnNull("CodServAux_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodServAux_nf, "CodServAux_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty CodServAux_nf cannot be written through
            ' this property.
            If String.Empty = value Then
                Me.SetColumnNull("CodServAux_nf")
            Else
                Me.CodServAux_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to DataCad_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_DataCad_nf() As String
        Get
            ' Only a non-null date is formatted; a null DataCad_nf reads as String.Empty.
            If Me.IsColumnNull("DataCad_nf") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_nf, "DataCad_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null; only other text is parsed by SetDateTimeAsString.
            If String.Empty = value Then
                Me.SetColumnNull("DataCad_nf")
            Else
                Me.DataCad_nf = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to EmpresaEscr_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_EmpresaEscr_nf() As String
        Get
            If Me.IsColumnNull("EmpresaEscr_nf") Then
                Return String.Empty
            Else
                ' Reached only for a non-null column; a null EmpresaEscr_nf reads as
                ' String.Empty.
                Return Me.GetShortAsString(Me.GetField(Me.fields.EmpresaEscr_nf, "EmpresaEscr_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than 0; only other text reaches
            ' SetShortAsString.
            If String.Empty = value Then
                Me.SetColumnNull("EmpresaEscr_nf")
            Else
                Me.EmpresaEscr_nf = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to Num_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_Num_nf() As String
        Get
            If Me.IsColumnNull("Num_nf") Then
                Return String.Empty
            Else
                ' Reached only for a non-null column; a null Num_nf reads as String.Empty,
                ' never as "0".
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_nf, "Num_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than 0; only other text reaches
            ' SetIntegerAsString.
            If String.Empty = value Then
                Me.SetColumnNull("Num_nf")
            Else
                Me.Num_nf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to NumCid_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_NumCid_nf() As String
        Get
            If Me.IsColumnNull("NumCid_nf") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCid_nf, "NumCid_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than 0; only other text reaches
            ' SetIntegerAsString.
            If String.Empty = value Then
                Me.SetColumnNull("NumCid_nf")
            Else
                Me.NumCid_nf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to NumNfAux_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_NumNfAux_nf() As String
        Get
            If Me.IsColumnNull("NumNfAux_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.NumNfAux_nf, "NumNfAux_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty NumNfAux_nf cannot be written through this
            ' property.
            If String.Empty = value Then
                Me.SetColumnNull("NumNfAux_nf")
            Else
                Me.NumNfAux_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to NfEletronica_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_NfEletronica_nf() As String
        Get
            If Me.IsColumnNull("NfEletronica_nf") Then
                Return String.Empty
            Else
                ' A null flag reads as String.Empty, a third state beside whatever
                ' GetBooleanAsString returns for True and False.
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.NfEletronica_nf, "NfEletronica_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than False; only other text reaches
            ' SetBooleanAsString.
            If String.Empty = value Then
                Me.SetColumnNull("NfEletronica_nf")
            Else
                Me.NfEletronica_nf = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to IndPag_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_IndPag_nf() As String
        Get
            If Me.IsColumnNull("IndPag_nf") Then
                Return String.Empty
            Else
                ' A null IndPag_nf reads as String.Empty, never as a formatted 0.
                Return Me.GetByteAsString(Me.GetField(Me.fields.IndPag_nf, "IndPag_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than 0; only other text reaches
            ' SetByteAsString.
            If String.Empty = value Then
                Me.SetColumnNull("IndPag_nf")
            Else
                Me.IndPag_nf = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to CNAE_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_CNAE_nf() As String
        Get
            If Me.IsColumnNull("CNAE_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CNAE_nf, "CNAE_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty CNAE_nf cannot be written through this
            ' property.
            If String.Empty = value Then
                Me.SetColumnNull("CNAE_nf")
            Else
                Me.CNAE_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to RetiradaDif_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_RetiradaDif_nf() As String
        Get
            ' A null flag reads as String.Empty, distinct from the text for True or False.
            If Me.IsColumnNull("RetiradaDif_nf") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.RetiradaDif_nf, "RetiradaDif_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than False.
            If String.Empty = value Then
                Me.SetColumnNull("RetiradaDif_nf")
            Else
                Me.RetiradaDif_nf = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to EntregaDif_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_EntregaDif_nf() As String
        Get
            ' A null flag reads as String.Empty, distinct from the text for True or False.
            If Me.IsColumnNull("EntregaDif_nf") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.EntregaDif_nf, "EntregaDif_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than False.
            If String.Empty = value Then
                Me.SetColumnNull("EntregaDif_nf")
            Else
                Me.EntregaDif_nf = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to EspecieAux_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_EspecieAux_nf() As String
        Get
            If Me.IsColumnNull("EspecieAux_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.EspecieAux_nf, "EspecieAux_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty EspecieAux_nf cannot be written through
            ' this property.
            If String.Empty = value Then
                Me.SetColumnNull("EspecieAux_nf")
            Else
                Me.EspecieAux_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to SerieAux_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_SerieAux_nf() As String
        Get
            If Me.IsColumnNull("SerieAux_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.SerieAux_nf, "SerieAux_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty SerieAux_nf cannot be written through this
            ' property.
            If String.Empty = value Then
                Me.SetColumnNull("SerieAux_nf")
            Else
                Me.SerieAux_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to SituacaoAux_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_SituacaoAux_nf() As String
        Get
            If Me.IsColumnNull("SituacaoAux_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.SituacaoAux_nf, "SituacaoAux_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty SituacaoAux_nf cannot be written through
            ' this property.
            If String.Empty = value Then
                Me.SetColumnNull("SituacaoAux_nf")
            Else
                Me.SituacaoAux_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to NumFinalAux_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_NumFinalAux_nf() As String
        Get
            If Me.IsColumnNull("NumFinalAux_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.NumFinalAux_nf, "NumFinalAux_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty NumFinalAux_nf cannot be written through
            ' this property.
            If String.Empty = value Then
                Me.SetColumnNull("NumFinalAux_nf")
            Else
                Me.NumFinalAux_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to NumPagLivroAux_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_NumPagLivroAux_nf() As String
        Get
            If Me.IsColumnNull("NumPagLivroAux_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.NumPagLivroAux_nf, "NumPagLivroAux_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty NumPagLivroAux_nf cannot be written
            ' through this property.
            If String.Empty = value Then
                Me.SetColumnNull("NumPagLivroAux_nf")
            Else
                Me.NumPagLivroAux_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to ObejtoIsentoAux_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_ObejtoIsentoAux_nf() As String
        Get
            If Me.IsColumnNull("ObejtoIsentoAux_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.ObejtoIsentoAux_nf, "ObejtoIsentoAux_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty ObejtoIsentoAux_nf cannot be written
            ' through this property.
            If String.Empty = value Then
                Me.SetColumnNull("ObejtoIsentoAux_nf")
            Else
                Me.ObejtoIsentoAux_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to NumMnf_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_NumMnf_nf() As String
        Get
            If Me.IsColumnNull("NumMnf_nf") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumMnf_nf, "NumMnf_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than 0; only other text reaches
            ' SetIntegerAsString.
            If String.Empty = value Then
                Me.SetColumnNull("NumMnf_nf")
            Else
                Me.NumMnf_nf = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to NaturezaOperacaoAux_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_NaturezaOperacaoAux_nf() As String
        Get
            If Me.IsColumnNull("NaturezaOperacaoAux_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.NaturezaOperacaoAux_nf, "NaturezaOperacaoAux_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty NaturezaOperacaoAux_nf cannot be written
            ' through this property.
            If String.Empty = value Then
                Me.SetColumnNull("NaturezaOperacaoAux_nf")
            Else
                Me.NaturezaOperacaoAux_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to NumRPS_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_NumRPS_nf() As String
        Get
            If Me.IsColumnNull("NumRPS_nf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.NumRPS_nf, "NumRPS_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' String.Empty stores null, so an empty NumRPS_nf cannot be written through this
            ' property.
            If String.Empty = value Then
                Me.SetColumnNull("NumRPS_nf")
            Else
                Me.NumRPS_nf = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to Estrangeiro_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_Estrangeiro_nf() As String
        Get
            ' A null flag reads as String.Empty, distinct from the text for True or False.
            If Me.IsColumnNull("Estrangeiro_nf") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.Estrangeiro_nf, "Estrangeiro_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than False.
            If String.Empty = value Then
                Me.SetColumnNull("Estrangeiro_nf")
            Else
                Me.Estrangeiro_nf = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to SPEDPisCofins_nf column on the NotasFiscais table in Sql.
    ''' </summary>
    Public Overridable Property s_SPEDPisCofins_nf() As String
        Get
            ' A null flag reads as String.Empty, distinct from the text for True or False.
            If Me.IsColumnNull("SPEDPisCofins_nf") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.SPEDPisCofins_nf, "SPEDPisCofins_nf"))
            End If
        End Get
        Set(ByVal value As String)
            ' "" or Nothing stores null rather than False.
            If String.Empty = value Then
                Me.SetColumnNull("SPEDPisCofins_nf")
            Else
                Me.SPEDPisCofins_nf = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

#End Region

End Class
