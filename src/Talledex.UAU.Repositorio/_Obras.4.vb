' Exposes columns of the _Obras entity as string properties so that callers such as forms or
' import code can read and write every value as text. Each property follows the same path. The
' getter asks the SqlClientEntity base whether the named column is null and returns String.Empty
' if it is. Otherwise it reads the value through GetField, using the matching fields entry, and
' turns it into text with a type-specific GetXAsString helper. The setter does the reverse: an
' empty string nulls the column, and any other text is converted by the matching SetXAsString
' helper and assigned to the typed property of the same name, so the string and typed views share
' one stored value.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Obras
    Inherits SqlClientEntity

    ''' <summary>
    ''' String view of JurosContrato_obr, read and written through the byte helpers. A null column
    ''' and an empty string are treated as the same thing: a null reads back as "", and writing ""
    ''' stores null. A round trip of a null value therefore leaves it null rather than turning it
    ''' into a zero byte.
    ''' </summary>
    Public Overridable Property s_JurosContrato_obr() As String
        Get
            ' The null test comes before GetField, so the byte converter is only reached when the
            ' column holds a value.
            If Me.IsColumnNull("JurosContrato_obr") Then
                Return String.Empty
            Else
                ' The literal "JurosContrato_obr" is passed both to IsColumnNull and to GetField
                ' next to fields.JurosContrato_obr. If the column is renamed, all three must
                ' change together, or the null check and the read will look at different columns.
                Return Me.GetByteAsString(Me.GetField(Me.fields.JurosContrato_obr, "JurosContrato_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string "=" treats Nothing as equal to "", so assigning Nothing also sets the
            ' column to null instead of reaching SetByteAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("JurosContrato_obr")
            Else
                ' The converted value goes through the typed JurosContrato_obr property rather
                ' than being written to storage directly, so any logic in that property also runs
                ' on writes made through this string view.
                Me.JurosContrato_obr = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of CorrecaoAtr_obr, built from the byte helpers. It has the same
    ''' empty-means-null rule: setting "" then reading gives "", and the stored column is null.
    ''' </summary>
    Public Overridable Property s_CorrecaoAtr_obr() As String
        Get
            If Me.IsColumnNull("CorrecaoAtr_obr") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.CorrecaoAtr_obr, "CorrecaoAtr_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' A value of " " is not equal to String.Empty, so it is not treated as null and is
            ' handed to SetByteAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("CorrecaoAtr_obr")
            Else
                Me.CorrecaoAtr_obr = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of TipoUtilFis_Obr through the byte helpers. Note the capital "Obr" suffix: the
    ''' literal column name must be kept exactly as written here and in fields.
    ''' </summary>
    Public Overridable Property s_TipoUtilFis_Obr() As String
        Get
            If Me.IsColumnNull("TipoUtilFis_Obr") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.TipoUtilFis_Obr, "TipoUtilFis_Obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoUtilFis_Obr")
            Else
                Me.TipoUtilFis_Obr = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of TipoUtilFin_Obr through the byte helpers. Its shape is identical to
    ''' s_TipoUtilFis_Obr, but it reads and writes its own column.
    ''' </summary>
    Public Overridable Property s_TipoUtilFin_Obr() As String
        Get
            If Me.IsColumnNull("TipoUtilFin_Obr") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.TipoUtilFin_Obr, "TipoUtilFin_Obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoUtilFin_Obr")
            Else
                Me.TipoUtilFin_Obr = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of FoneEntr_obr. Here the string helpers are used, since the underlying column
    ''' is handled as text and not as a number.
    ''' </summary>
    Public Overridable Property s_FoneEntr_obr() As String
        Get
            If Me.IsColumnNull("FoneEntr_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.FoneEntr_obr, "FoneEntr_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty phone text is stored as null, not as an empty string. Code that later tests
            ' the column for null will therefore see it as unset.
            If String.Empty = Value Then
                Me.SetColumnNull("FoneEntr_obr")
            Else
                Me.FoneEntr_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of FaxEntr_obr via the string helpers, with the same empty-to-null rule as
    ''' s_FoneEntr_obr.
    ''' </summary>
    Public Overridable Property s_FaxEntr_obr() As String
        Get
            If Me.IsColumnNull("FaxEntr_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.FaxEntr_obr, "FaxEntr_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("FaxEntr_obr")
            Else
                Me.FaxEntr_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of MesReplanejar_obr, a column handled by the DateTime helpers. Reading formats
    ''' the stored value with GetDateTimeAsString. Writing parses the text with SetDateTimeAsString
    ''' before it is assigned to the typed property.
    ''' </summary>
    Public Overridable Property s_MesReplanejar_obr() As String
        Get
            If Me.IsColumnNull("MesReplanejar_obr") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.MesReplanejar_obr, "MesReplanejar_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("MesReplanejar_obr")
            Else
                ' Only non-empty text gets this far. How a malformed date string is handled
                ' depends on SetDateTimeAsString, not on this setter.
                Me.MesReplanejar_obr = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ContaPlc_obr via the string helpers.
    ''' </summary>
    Public Overridable Property s_ContaPlc_obr() As String
        Get
            If Me.IsColumnNull("ContaPlc_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.ContaPlc_obr, "ContaPlc_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ContaPlc_obr")
            Else
                Me.ContaPlc_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ContaBanco_obr via the string helpers. The related bank number is held
    ''' separately in NumeroBanco_obr as a short.
    ''' </summary>
    Public Overridable Property s_ContaBanco_obr() As String
        Get
            If Me.IsColumnNull("ContaBanco_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.ContaBanco_obr, "ContaBanco_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ContaBanco_obr")
            Else
                Me.ContaBanco_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of NumeroBanco_obr through the Short helpers. Reading renders the stored short
    ''' as text. Writing converts the text back with SetShortAsString, so "" becomes a null column
    ''' rather than zero.
    ''' </summary>
    Public Overridable Property s_NumeroBanco_obr() As String
        Get
            If Me.IsColumnNull("NumeroBanco_obr") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.NumeroBanco_obr, "NumeroBanco_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumeroBanco_obr")
            Else
                Me.NumeroBanco_obr = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of Carteira_obr via the string helpers.
    ''' </summary>
    Public Overridable Property s_Carteira_obr() As String
        Get
            If Me.IsColumnNull("Carteira_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Carteira_obr, "Carteira_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Carteira_obr")
            Else
                Me.Carteira_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of LotacaoFolha_obr via the string helpers.
    ''' </summary>
    Public Overridable Property s_LotacaoFolha_obr() As String
        Get
            If Me.IsColumnNull("LotacaoFolha_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.LotacaoFolha_obr, "LotacaoFolha_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("LotacaoFolha_obr")
            Else
                Me.LotacaoFolha_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of CEI_obr via the string helpers. Because the column is treated as text,
    ''' leading zeros in the input are passed on as given to SetStringAsString.
    ''' </summary>
    Public Overridable Property s_CEI_obr() As String
        Get
            If Me.IsColumnNull("CEI_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CEI_obr, "CEI_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CEI_obr")
            Else
                Me.CEI_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of NumCid_obr through the Integer helpers. A null column reads as "", never as
    ''' "0".
    ''' </summary>
    Public Overridable Property s_NumCid_obr() As String
        Get
            If Me.IsColumnNull("NumCid_obr") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCid_obr, "NumCid_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumCid_obr")
            Else
                Me.NumCid_obr = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of NumCidEntr_obr through the Integer helpers. It pairs with s_NumCid_obr but
    ''' reads and writes a separate column.
    ''' </summary>
    Public Overridable Property s_NumCidEntr_obr() As String
        Get
            If Me.IsColumnNull("NumCidEntr_obr") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCidEntr_obr, "NumCidEntr_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumCidEntr_obr")
            Else
                Me.NumCidEntr_obr = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of PorcTolEntrega_obr through the Double helpers. Its text form on read and its
    ''' parsing on write are decided by GetDoubleAsString and SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_PorcTolEntrega_obr() As String
        Get
            If Me.IsColumnNull("PorcTolEntrega_obr") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcTolEntrega_obr, "PorcTolEntrega_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string clears the column rather than storing 0.0. A blank entry and a zero
            ' entry therefore stay distinguishable when read back.
            If String.Empty = Value Then
                Me.SetColumnNull("PorcTolEntrega_obr")
            Else
                Me.PorcTolEntrega_obr = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ContaBancoPg_obr via the string helpers.
    ''' </summary>
    Public Overridable Property s_ContaBancoPg_obr() As String
        Get
            If Me.IsColumnNull("ContaBancoPg_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.ContaBancoPg_obr, "ContaBancoPg_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ContaBancoPg_obr")
            Else
                Me.ContaBancoPg_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of NumeroBancoPg_obr through the Short helpers, in the same way as
    ''' s_NumeroBanco_obr.
    ''' </summary>
    Public Overridable Property s_NumeroBancoPg_obr() As String
        Get
            If Me.IsColumnNull("NumeroBancoPg_obr") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.NumeroBancoPg_obr, "NumeroBancoPg_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumeroBancoPg_obr")
            Else
                Me.NumeroBancoPg_obr = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of Empresa_obr through the Short helpers.
    ''' </summary>
    Public Overridable Property s_Empresa_obr() As String
        Get
            If Me.IsColumnNull("Empresa_obr") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.Empresa_obr, "Empresa_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_obr")
            Else
                Me.Empresa_obr = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of NumeroBancoAdm_obr through the Short helpers.
    ''' </summary>
    Public Overridable Property s_NumeroBancoAdm_obr() As String
        Get
            If Me.IsColumnNull("NumeroBancoAdm_obr") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.NumeroBancoAdm_obr, "NumeroBancoAdm_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumeroBancoAdm_obr")
            Else
                Me.NumeroBancoAdm_obr = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ContaBancoAdm_obr via the string helpers.
    ''' </summary>
    Public Overridable Property s_ContaBancoAdm_obr() As String
        Get
            If Me.IsColumnNull("ContaBancoAdm_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.ContaBancoAdm_obr, "ContaBancoAdm_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ContaBancoAdm_obr")
            Else
                Me.ContaBancoAdm_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of CarteiraAdm_obr via the string helpers.
    ''' </summary>
    Public Overridable Property s_CarteiraAdm_obr() As String
        Get
            If Me.IsColumnNull("CarteiraAdm_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CarteiraAdm_obr, "CarteiraAdm_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CarteiraAdm_obr")
            Else
                Me.CarteiraAdm_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ValidaFeriado_Obr through the byte helpers, not the Boolean ones, so its text
    ''' form comes from GetByteAsString.
    ''' </summary>
    Public Overridable Property s_ValidaFeriado_Obr() As String
        Get
            If Me.IsColumnNull("ValidaFeriado_Obr") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.ValidaFeriado_Obr, "ValidaFeriado_Obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValidaFeriado_Obr")
            Else
                Me.ValidaFeriado_Obr = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of NumSet_obr through the Short helpers.
    ''' </summary>
    Public Overridable Property s_NumSet_obr() As String
        Get
            If Me.IsColumnNull("NumSet_obr") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.NumSet_obr, "NumSet_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumSet_obr")
            Else
                Me.NumSet_obr = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of NumContEmpree_obr via the string helpers.
    ''' </summary>
    Public Overridable Property s_NumContEmpree_obr() As String
        Get
            If Me.IsColumnNull("NumContEmpree_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.NumContEmpree_obr, "NumContEmpree_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumContEmpree_obr")
            Else
                Me.NumContEmpree_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of NumEmpree_obr via the string helpers.
    ''' </summary>
    Public Overridable Property s_NumEmpree_obr() As String
        Get
            If Me.IsColumnNull("NumEmpree_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.NumEmpree_obr, "NumEmpree_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumEmpree_obr")
            Else
                Me.NumEmpree_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ReajusteAnual_obr through the byte helpers.
    ''' </summary>
    Public Overridable Property s_ReajusteAnual_obr() As String
        Get
            If Me.IsColumnNull("ReajusteAnual_obr") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.ReajusteAnual_obr, "ReajusteAnual_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ReajusteAnual_obr")
            Else
                Me.ReajusteAnual_obr = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of DataLancamento_obr through the DateTime helpers, with the same null and empty
    ''' handling as s_MesReplanejar_obr.
    ''' </summary>
    Public Overridable Property s_DataLancamento_obr() As String
        Get
            If Me.IsColumnNull("DataLancamento_obr") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataLancamento_obr, "DataLancamento_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataLancamento_obr")
            Else
                Me.DataLancamento_obr = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of NumCreci_obr through the Integer helpers.
    ''' </summary>
    Public Overridable Property s_NumCreci_obr() As String
        Get
            If Me.IsColumnNull("NumCreci_obr") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCreci_obr, "NumCreci_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumCreci_obr")
            Else
                Me.NumCreci_obr = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of TipoCreci_obr via the string helpers. It sits alongside the integer
    ''' NumCreci_obr column.
    ''' </summary>
    Public Overridable Property s_TipoCreci_obr() As String
        Get
            If Me.IsColumnNull("TipoCreci_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.TipoCreci_obr, "TipoCreci_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoCreci_obr")
            Else
                Me.TipoCreci_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of FimAnuncio_obr. It is handled by the string helpers, so no date parsing
    ''' happens here.
    ''' </summary>
    Public Overridable Property s_FimAnuncio_obr() As String
        Get
            If Me.IsColumnNull("FimAnuncio_obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.FimAnuncio_obr, "FimAnuncio_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("FimAnuncio_obr")
            Else
                Me.FimAnuncio_obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of DiaUtil_Obr through the Boolean helpers. There are three possible states: a
    ''' null column reads as "", and any non-empty text is converted by SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_DiaUtil_Obr() As String
        Get
            If Me.IsColumnNull("DiaUtil_Obr") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.DiaUtil_Obr, "DiaUtil_Obr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Writing "" is the only way through this property to return the flag to null rather
            ' than to a true or false value.
            If String.Empty = Value Then
                Me.SetColumnNull("DiaUtil_Obr")
            Else
                Me.DiaUtil_Obr = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of EmpresaIntermediadora_Obr through the Short helpers.
    ''' </summary>
    Public Overridable Property s_EmpresaIntermediadora_Obr() As String
        Get
            If Me.IsColumnNull("EmpresaIntermediadora_Obr") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.EmpresaIntermediadora_Obr, "EmpresaIntermediadora_Obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("EmpresaIntermediadora_Obr")
            Else
                Me.EmpresaIntermediadora_Obr = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of EmpSet_obr through the Short helpers.
    ''' </summary>
    Public Overridable Property s_EmpSet_obr() As String
        Get
            If Me.IsColumnNull("EmpSet_obr") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.EmpSet_obr, "EmpSet_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("EmpSet_obr")
            Else
                Me.EmpSet_obr = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of CustoDesembolso_Obr through the Boolean helpers, with the same three-state
    ''' handling as s_DiaUtil_Obr.
    ''' </summary>
    Public Overridable Property s_CustoDesembolso_Obr() As String
        Get
            If Me.IsColumnNull("CustoDesembolso_Obr") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.CustoDesembolso_Obr, "CustoDesembolso_Obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CustoDesembolso_Obr")
            Else
                Me.CustoDesembolso_Obr = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of DDDFone_Obr via the string helpers.
    ''' </summary>
    Public Overridable Property s_DDDFone_Obr() As String
        Get
            If Me.IsColumnNull("DDDFone_Obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.DDDFone_Obr, "DDDFone_Obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DDDFone_Obr")
            Else
                Me.DDDFone_Obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of DDDFoneEntr_Obr via the string helpers.
    ''' </summary>
    Public Overridable Property s_DDDFoneEntr_Obr() As String
        Get
            If Me.IsColumnNull("DDDFoneEntr_Obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.DDDFoneEntr_Obr, "DDDFoneEntr_Obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DDDFoneEntr_Obr")
            Else
                Me.DDDFoneEntr_Obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of DDDFax_Obr via the string helpers.
    ''' </summary>
    Public Overridable Property s_DDDFax_Obr() As String
        Get
            If Me.IsColumnNull("DDDFax_Obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.DDDFax_Obr, "DDDFax_Obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DDDFax_Obr")
            Else
                Me.DDDFax_Obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of DDDFaxEnt_Obr via the string helpers. The column literal is DDDFaxEnt_Obr,
    ''' not DDDFaxEntr_Obr, and it must match fields.DDDFaxEnt_Obr exactly.
    ''' </summary>
    Public Overridable Property s_DDDFaxEnt_Obr() As String
        Get
            If Me.IsColumnNull("DDDFaxEnt_Obr") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.DDDFaxEnt_Obr, "DDDFaxEnt_Obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DDDFaxEnt_Obr")
            Else
                Me.DDDFaxEnt_Obr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of BoletoDetalhado_obr through the Boolean helpers.
    ''' </summary>
    Public Overridable Property s_BoletoDetalhado_obr() As String
        Get
            If Me.IsColumnNull("BoletoDetalhado_obr") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.BoletoDetalhado_obr, "BoletoDetalhado_obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("BoletoDetalhado_obr")
            Else
                Me.BoletoDetalhado_obr = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of PorcTxAdm_Obr through the Double helpers. As with s_PorcTolEntrega_obr, an
    ''' empty string stores null rather than zero.
    ''' </summary>
    Public Overridable Property s_PorcTxAdm_Obr() As String
        Get
            If Me.IsColumnNull("PorcTxAdm_Obr") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcTxAdm_Obr, "PorcTxAdm_Obr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcTxAdm_Obr")
            Else
                Me.PorcTxAdm_Obr = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

End Class
