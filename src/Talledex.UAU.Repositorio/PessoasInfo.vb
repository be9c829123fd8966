' Carries one Pessoas row as a COM-visible data object holding 29 fields: codes, names,
' identifiers, contact strings, dates, status Bytes, two Boolean flags and two optional Integer
' values. Each property reads or writes its backing field directly with no validation. Ten fields
' are stored nullable but exposed as non-nullable (Tipo_pes, Dtcad_pes, Dtnasc_pes, IntExt_pes,
' Status_pes, DataAlt_pes, Anexos_pes, DataCadPortal_pes, IntegradoEDI_pes and BloqueioLgpd_Pes),
' so reading any of them before it is assigned throws. ColumnNames returns a DAL column-name
' helper that is created once per instance and then reused.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes the runtime generate a dual COM interface from all public members, so COM clients
''' see every change to their order or signatures.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PessoasInfo
    Inherits Info

#Region "Atributos"

    ''' <summary>
    ''' Protected fields let derived classes write state directly, bypassing the setters; putting
    ''' Nothing into one of the nullable fields makes its getter throw again.
    ''' </summary>
    Protected _Cod_pes As Integer
    Protected _Nome_pes As String
    ''' <summary>
    ''' Nothing until Tipo_pes is assigned, as are the other nullable fields below.
    ''' </summary>
    Protected _Tipo_pes As Byte?
    Protected _Cpf_pes As String
    ''' <summary>
    ''' Dtcad_pes, Dtnasc_pes and DataAlt_pes are nullable, so a never-set date fails on read
    ''' instead of reading as DateTime.MinValue.
    ''' </summary>
    Protected _Dtcad_pes As Date?
    Protected _Dtnasc_pes As Date?
    Protected _IntExt_pes As Byte?
    Protected _UsrCad_pes As String
    Protected _UsrAlt_pes As String
    Protected _Status_pes As Byte?
    Protected _Tratamento_pes As String
    Protected _Email_pes As String
    Protected _EndWWW_pes As String
    Protected _Matricula_Pes As String
    ''' <summary>
    ''' Plain Byte, unlike Status_pes, so an unset AtInat_pes reads as 0 rather than throwing.
    ''' </summary>
    Protected _AtInat_pes As Byte
    Protected _DataAlt_pes As Date?
    Protected _NomeFant_Pes As String
    Protected _Anexos_pes As Byte?
    Protected _InscrMunic_pes As String
    Protected _Inscrest_pes As String
    Protected _Login_pes As String
    ''' <summary>
    ''' Stored and returned exactly as assigned; no transformation happens in this class.
    ''' </summary>
    Protected _Senha_pes As String
    Protected _CNAE_pes As String
    ''' <summary>
    ''' Declared DateTime? where the other dates use Date?; both are the same underlying type in VB.
    ''' </summary>
    Protected _DataCadPortal_pes As DateTime?
    ''' <summary>
    ''' The two Boolean flags default to False, so an unset flag looks the same as one explicitly
    ''' set to False.
    ''' </summary>
    Protected _CadastradoPrefeituraGyn_pes As Boolean
    Protected _HabilitadoRiscoSacado_pes As Boolean
    Protected _CEI_Pes As String
    ''' <summary>
    ''' IntegradoEDI_pes and BloqueioLgpd_Pes are Integer?, so they stay Nothing until assigned.
    ''' </summary>
    Protected _IntegradoEDI_pes As Integer?
    Protected _BloqueioLgpd_Pes As Integer?

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves the numeric fields at 0, the strings at Nothing, both flags at False and all ten
    ''' nullable fields at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments bind by position, and many neighbouring parameters are String, so swapping two of
    ''' them, such as Login_pes and Senha_pes, still compiles and stores each value in the wrong
    ''' field. Every value goes through its Overridable setter, so derived overrides run here, and
    ''' afterwards all ten nullable fields hold values.
    ''' </summary>
    Public Sub New(ByVal Cod_pes As Integer, ByVal Nome_pes As String, ByVal Tipo_pes As Byte, ByVal Cpf_pes As String, ByVal Dtcad_pes As DateTime, ByVal Dtnasc_pes As DateTime, ByVal IntExt_pes As Byte, ByVal UsrCad_pes As String, ByVal UsrAlt_pes As String, ByVal Status_pes As Byte, ByVal Tratamento_pes As String, ByVal Email_pes As String, ByVal EndWWW_pes As String, ByVal Matricula_Pes As String, ByVal AtInat_pes As Byte, ByVal DataAlt_pes As DateTime, ByVal NomeFant_Pes As String, ByVal Anexos_pes As Byte, ByVal InscrMunic_pes As String, ByVal Inscrest_pes As String, ByVal Login_pes As String, ByVal Senha_pes As String, ByVal CNAE_pes As String, ByVal DataCadPortal_pes As DateTime, ByVal CadastradoPrefeituraGyn_pes As Boolean, ByVal HabilitadoRiscoSacado_pes As Boolean, ByVal CEI_Pes As String, ByVal IntegradoEDI_pes As Integer, ByVal BloqueioLgpd_Pes As Integer)
        Me.Cod_pes = Cod_pes
        Me.Nome_pes = Nome_pes
        Me.Tipo_pes = Tipo_pes
        Me.Cpf_pes = Cpf_pes
        Me.Dtcad_pes = Dtcad_pes
        Me.Dtnasc_pes = Dtnasc_pes
        Me.IntExt_pes = IntExt_pes
        Me.UsrCad_pes = UsrCad_pes
        Me.UsrAlt_pes = UsrAlt_pes
        Me.Status_pes = Status_pes
        Me.Tratamento_pes = Tratamento_pes
        Me.Email_pes = Email_pes
        Me.EndWWW_pes = EndWWW_pes
        Me.Matricula_Pes = Matricula_Pes
        Me.AtInat_pes = AtInat_pes
        Me.DataAlt_pes = DataAlt_pes
        Me.NomeFant_Pes = NomeFant_Pes
        Me.Anexos_pes = Anexos_pes
        Me.InscrMunic_pes = InscrMunic_pes
        Me.Inscrest_pes = Inscrest_pes
        Me.Login_pes = Login_pes
        Me.Senha_pes = Senha_pes
        Me.CNAE_pes = CNAE_pes
        Me.DataCadPortal_pes = DataCadPortal_pes
        Me.CadastradoPrefeituraGyn_pes = CadastradoPrefeituraGyn_pes
        Me.HabilitadoRiscoSacado_pes = HabilitadoRiscoSacado_pes
        Me.CEI_Pes = CEI_Pes
        Me.IntegradoEDI_pes = IntegradoEDI_pes
        Me.BloqueioLgpd_Pes = BloqueioLgpd_Pes
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property Cod_pes() As Integer
        Get
            Return _Cod_pes
        End Get
        Set(ByVal Value As Integer)
            _Cod_pes = Value
        End Set
    End Property

    Public Overridable Property Nome_pes() As String
        Get
            Return _Nome_pes
        End Get
        Set(ByVal Value As String)
            _Nome_pes = Value
        End Set
    End Property

    Public Overridable Property Tipo_pes() As Byte
        Get
            ' Reads .Value, so on a new PessoasInfo() this throws InvalidOperationException; after
            ' Tipo_pes = 2 it returns 2.
            Return _Tipo_pes.Value
        End Get
        Set(ByVal Value As Byte)
            _Tipo_pes = Value
        End Set
    End Property

    Public Overridable Property Cpf_pes() As String
        Get
            Return _Cpf_pes
        End Get
        Set(ByVal Value As String)
            _Cpf_pes = Value
        End Set
    End Property

    Public Overridable Property Dtcad_pes() As Date
        Get
            ' Throws until Dtcad_pes is assigned, because the stored Date? is Nothing on a fresh
            ' instance.
            Return _Dtcad_pes.Value
        End Get
        Set(ByVal Value As Date)
            _Dtcad_pes = Value
        End Set
    End Property

    Public Overridable Property Dtnasc_pes() As Date
        Get
            Return _Dtnasc_pes.Value
        End Get
        Set(ByVal Value As Date)
            _Dtnasc_pes = Value
        End Set
    End Property

    Public Overridable Property IntExt_pes() As Byte
        Get
            Return _IntExt_pes.Value
        End Get
        Set(ByVal Value As Byte)
            _IntExt_pes = Value
        End Set
    End Property

    Public Overridable Property UsrCad_pes() As String
        Get
            Return _UsrCad_pes
        End Get
        Set(ByVal Value As String)
            _UsrCad_pes = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_pes() As String
        Get
            Return _UsrAlt_pes
        End Get
        Set(ByVal Value As String)
            _UsrAlt_pes = Value
        End Set
    End Property

    Public Overridable Property Status_pes() As Byte
        Get
            Return _Status_pes.Value
        End Get
        Set(ByVal Value As Byte)
            _Status_pes = Value
        End Set
    End Property

    Public Overridable Property Tratamento_pes() As String
        Get
            Return _Tratamento_pes
        End Get
        Set(ByVal Value As String)
            _Tratamento_pes = Value
        End Set
    End Property

    Public Overridable Property Email_pes() As String
        Get
            Return _Email_pes
        End Get
        Set(ByVal Value As String)
            _Email_pes = Value
        End Set
    End Property

    Public Overridable Property EndWWW_pes() As String
        Get
            Return _EndWWW_pes
        End Get
        Set(ByVal Value As String)
            _EndWWW_pes = Value
        End Set
    End Property

    Public Overridable Property Matricula_Pes() As String
        Get
            Return _Matricula_Pes
        End Get
        Set(ByVal Value As String)
            _Matricula_Pes = Value
        End Set
    End Property

    Public Overridable Property AtInat_pes() As Byte
        Get
            ' Returns the plain Byte field, 0 when never set.
            Return _AtInat_pes
        End Get
        Set(ByVal Value As Byte)
            _AtInat_pes = Value
        End Set
    End Property

    Public Overridable Property DataAlt_pes() As Date
        Get
            Return _DataAlt_pes.Value
        End Get
        Set(ByVal Value As Date)
            _DataAlt_pes = Value
        End Set
    End Property

    Public Overridable Property NomeFant_Pes() As String
        Get
            Return _NomeFant_Pes
        End Get
        Set(ByVal Value As String)
            _NomeFant_Pes = Value
        End Set
    End Property

    Public Overridable Property Anexos_pes() As Byte
        Get
            Return _Anexos_pes.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_pes = Value
        End Set
    End Property

    Public Overridable Property InscrMunic_pes() As String
        Get
            Return _InscrMunic_pes
        End Get
        Set(ByVal Value As String)
            _InscrMunic_pes = Value
        End Set
    End Property

    Public Overridable Property Inscrest_pes() As String
        Get
            Return _Inscrest_pes
        End Get
        Set(ByVal Value As String)
            _Inscrest_pes = Value
        End Set
    End Property

    Public Overridable Property Login_pes() As String
        Get
            Return _Login_pes
        End Get
        Set(ByVal Value As String)
            _Login_pes = Value
        End Set
    End Property

    Public Overridable Property Senha_pes() As String
        Get
            Return _Senha_pes
        End Get
        Set(ByVal Value As String)
            _Senha_pes = Value
        End Set
    End Property

    Public Overridable Property CNAE_pes() As String
        Get
            Return _CNAE_pes
        End Get
        Set(ByVal Value As String)
            _CNAE_pes = Value
        End Set
    End Property

    Public Overridable Property DataCadPortal_pes() As DateTime
        Get
            ' Same rule as the other optional dates: throws until DataCadPortal_pes has been
            ' assigned.
            Return _DataCadPortal_pes.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataCadPortal_pes = Value
        End Set
    End Property

    Public Overridable Property CadastradoPrefeituraGyn_pes() As Boolean
        Get
            Return _CadastradoPrefeituraGyn_pes
        End Get
        Set(ByVal Value As Boolean)
            _CadastradoPrefeituraGyn_pes = Value
        End Set
    End Property

    Public Overridable Property HabilitadoRiscoSacado_pes() As Boolean
        Get
            Return _HabilitadoRiscoSacado_pes
        End Get
        Set(ByVal Value As Boolean)
            _HabilitadoRiscoSacado_pes = Value
        End Set
    End Property

    Public Overridable Property CEI_Pes() As String
        Get
            Return _CEI_Pes
        End Get
        Set(ByVal Value As String)
            _CEI_Pes = Value
        End Set
    End Property

    Public Overridable Property IntegradoEDI_pes() As Integer
        Get
            ' Throws InvalidOperationException while the field is Nothing; after IntegradoEDI_pes
            ' = 0 it returns 0.
            Return _IntegradoEDI_pes.Value
        End Get
        Set(ByVal Value As Integer)
            _IntegradoEDI_pes = Value
        End Set
    End Property

    Public Overridable Property BloqueioLgpd_Pes() As Integer
        Get
            ' Reads .Value, so BloqueioLgpd_Pes has to be assigned, even to 0, before it can be
            ' read.
            Return _BloqueioLgpd_Pes.Value
        End Get
        Set(ByVal Value As Integer)
            _BloqueioLgpd_Pes = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Cached helper, Nothing until ColumnNames is first called.
    ''' </summary>
    Private _columnNames As _Pessoas.PessoasColumnNames
    Public Function ColumnNames() As _Pessoas.PessoasColumnNames
        ' Only the first call creates the helper; every later call returns that same object.
        If (_columnNames Is Nothing) Then
            _columnNames = New _Pessoas.PessoasColumnNames()
        End If
        Return _columnNames
    End Function

End Class
