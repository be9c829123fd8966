' Keeps the values of one record as an object that inherits Info and is exposed to COM with an
' AutoDual class interface, so its public member list forms part of what COM clients see. It is
' populated either by the parameterless constructor and individual property sets, or in one step
' by the twenty-four-argument constructor. Twelve of its properties store their value in a
' Nullable field but expose a non-nullable type, so they throw when read before being set; the
' others fall back to their type defaults. ColumnNames lazily builds one column-name object per
' instance.
Imports Talledex.UAU.DAL

''' <summary>
''' Classe que representa a tabela V_REGNCONF.
''' Registro de Não Conformidade.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistroNaoConformidadeInfo
    Inherits Info
#Region " Constructors "
    ''' <summary>
    ''' Leaves strings as Nothing, Num_RNConf, Processo_RNConf and Emp_RNConf as 0, and all twelve
    ''' Nullable fields empty. Example: after New() and Num_RNConf = 5, reading Processo_RNConf
    ''' gives 0, but reading NumRelatorio_RNConf throws InvalidOperationException.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets every member through its Overridable property, so setter overrides in a derived class
    ''' run during construction, before the derived constructor body. Afterwards no Nullable field
    ''' is empty, so every getter returns a value; strings passed as Nothing remain Nothing.
    ''' </summary>
    Public Sub New(ByVal Num_RNConf As Int32, ByVal DtOcorrencia_RNConf As DateTime, ByVal Local_RNConf As String, ByVal Descri_RNConf As String, ByVal Responsavel_RNConf As String, ByVal EncaminharReg_RNConf As String, ByVal Processo_RNConf As Int32, ByVal Onde_RNConf As Byte, ByVal UsrCad_RNConf As String, ByVal DtCad_RNConf As DateTime, ByVal UsrAlt_RNConf As String, ByVal DtAlt_RNConf As DateTime, ByVal NumRelatorio_RNConf As Int32, ByVal TipoApontamento_RNConf As Byte, ByVal CodResp_RNConf As Int32, ByVal Emp_RNConf As Int16, ByVal Anexos_RNConf As Byte, ByVal NumNConfPai_RnConf As Int32, ByVal Concluida_RNConf As Byte, ByVal UsrConcluiu_RNConf As String, ByVal DtConcluiu_RNConf As DateTime, ByVal CodCateg_RNConf As String, ByVal NumVtwf_RNConf As Int32, ByVal Origem_RNConf As String)
        Me.Num_RNConf = Num_RNConf
        Me.DtOcorrencia_RNConf = DtOcorrencia_RNConf
        Me.Local_RNConf = Local_RNConf
        Me.Descri_RNConf = Descri_RNConf
        Me.Responsavel_RNConf = Responsavel_RNConf
        Me.EncaminharReg_RNConf = EncaminharReg_RNConf
        Me.Processo_RNConf = Processo_RNConf
        Me.Onde_RNConf = Onde_RNConf
        Me.UsrCad_RNConf = UsrCad_RNConf
        Me.DtCad_RNConf = DtCad_RNConf
        Me.UsrAlt_RNConf = UsrAlt_RNConf
        Me.DtAlt_RNConf = DtAlt_RNConf
        Me.NumRelatorio_RNConf = NumRelatorio_RNConf
        Me.TipoApontamento_RNConf = TipoApontamento_RNConf
        Me.CodResp_RNConf = CodResp_RNConf
        Me.Emp_RNConf = Emp_RNConf
        Me.Anexos_RNConf = Anexos_RNConf
        Me.NumNConfPai_RnConf = NumNConfPai_RnConf
        Me.Concluida_RNConf = Concluida_RNConf
        Me.UsrConcluiu_RNConf = UsrConcluiu_RNConf
        Me.DtConcluiu_RNConf = DtConcluiu_RNConf
        Me.CodCateg_RNConf = CodCateg_RNConf
        Me.NumVtwf_RNConf = NumVtwf_RNConf
        Me.Origem_RNConf = Origem_RNConf
    End Sub
#End Region
#Region "Properties"
    ''' <summary>
    ''' Plain Int32: an unset value reads 0, which looks the same as an assigned 0.
    ''' </summary>
    Private _Num_RNConf As Int32
    Public Overridable Property  Num_RNConf() As Int32
        Get
            Return Me._Num_RNConf
        End Get
        Set(ByVal Value As Int32)
            _Num_RNConf = Value
        End Set
    End Property


    ''' <summary>
    ''' Nullable(Of DateTime) exposed as DateTime. The setter always wraps the incoming value, and
    ''' the getter calls .Value, which throws InvalidOperationException until the property has been
    ''' assigned at least once. There is no way through the property to return it to the empty
    ''' state.
    ''' </summary>
    Private _DtOcorrencia_RNConf As Nullable(Of DateTime)
    Public Overridable Property  DtOcorrencia_RNConf() As DateTime
        Get
            Return Me._DtOcorrencia_RNConf.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtOcorrencia_RNConf = New Nullable(Of DateTime)(Value)
        End Set
    End Property


    Private _Local_RNConf As String
    Public Overridable Property  Local_RNConf() As String
        Get
            Return Me._Local_RNConf
        End Get
        Set(ByVal Value As String)
            _Local_RNConf = Value
        End Set
    End Property


    Private _Descri_RNConf As String
    Public Overridable Property  Descri_RNConf() As String
        Get
            Return Me._Descri_RNConf
        End Get
        Set(ByVal Value As String)
            _Descri_RNConf = Value
        End Set
    End Property


    Private _Responsavel_RNConf As String
    Public Overridable Property  Responsavel_RNConf() As String
        Get
            Return Me._Responsavel_RNConf
        End Get
        Set(ByVal Value As String)
            _Responsavel_RNConf = Value
        End Set
    End Property


    Private _EncaminharReg_RNConf As String
    Public Overridable Property  EncaminharReg_RNConf() As String
        Get
            Return Me._EncaminharReg_RNConf
        End Get
        Set(ByVal Value As String)
            _EncaminharReg_RNConf = Value
        End Set
    End Property


    ''' <summary>
    ''' Plain Int32 like Num_RNConf, so it defaults to 0 rather than throwing, unlike
    ''' NumRelatorio_RNConf and NumNConfPai_RnConf.
    ''' </summary>
    Private _Processo_RNConf As Int32
    Public Overridable Property  Processo_RNConf() As Int32
        Get
            Return Me._Processo_RNConf
        End Get
        Set(ByVal Value As Int32)
            _Processo_RNConf = Value
        End Set
    End Property


    ''' <summary>
    ''' Nullable(Of Byte) behind a Byte: an assigned 0 reads back as 0, while a value never assigned
    ''' throws on read.
    ''' </summary>
    Private _Onde_RNConf As Nullable(Of Byte)
    Public Overridable Property  Onde_RNConf() As Byte
        Get
            Return Me._Onde_RNConf.Value
        End Get
        Set(ByVal Value As Byte)
            _Onde_RNConf = New Nullable(Of Byte)(Value)
        End Set
    End Property


    Private _UsrCad_RNConf As String
    Public Overridable Property  UsrCad_RNConf() As String
        Get
            Return Me._UsrCad_RNConf
        End Get
        Set(ByVal Value As String)
            _UsrCad_RNConf = Value
        End Set
    End Property


    ''' <summary>
    ''' Same Nullable pattern as DtOcorrencia_RNConf; DtAlt_RNConf below follows it too, so both
    ''' must be set before reading.
    ''' </summary>
    Private _DtCad_RNConf As Nullable(Of DateTime)
    Public Overridable Property  DtCad_RNConf() As DateTime
        Get
            Return Me._DtCad_RNConf.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtCad_RNConf = New Nullable(Of DateTime)(Value)
        End Set
    End Property


    Private _UsrAlt_RNConf As String
    Public Overridable Property  UsrAlt_RNConf() As String
        Get
            Return Me._UsrAlt_RNConf
        End Get
        Set(ByVal Value As String)
            _UsrAlt_RNConf = Value
        End Set
    End Property


    Private _DtAlt_RNConf As Nullable(Of DateTime)
    Public Overridable Property  DtAlt_RNConf() As DateTime
        Get
            Return Me._DtAlt_RNConf.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtAlt_RNConf = New Nullable(Of DateTime)(Value)
        End Set
    End Property


    ''' <summary>
    ''' Nullable-backed Int32; it must be assigned before being read, even if the intended value is
    ''' 0.
    ''' </summary>
    Private _NumRelatorio_RNConf As Nullable(Of Int32)
    Public Overridable Property  NumRelatorio_RNConf() As Int32
        Get
            Return Me._NumRelatorio_RNConf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumRelatorio_RNConf = New Nullable(Of Int32)(Value)
        End Set
    End Property


    ''' <summary>
    ''' Nullable(Of Byte) with the same read-before-set rule as Onde_RNConf.
    ''' </summary>
    Private _TipoApontamento_RNConf As Nullable(Of Byte)
    Public Overridable Property  TipoApontamento_RNConf() As Byte
        Get
            Return Me._TipoApontamento_RNConf.Value
        End Get
        Set(ByVal Value As Byte)
            _TipoApontamento_RNConf = New Nullable(Of Byte)(Value)
        End Set
    End Property


    ''' <summary>
    ''' Nullable-backed like NumRelatorio_RNConf; the parameterless constructor leaves it empty.
    ''' </summary>
    Private _CodResp_RNConf As Nullable(Of Int32)
    Public Overridable Property  CodResp_RNConf() As Int32
        Get
            Return Me._CodResp_RNConf.Value
        End Get
        Set(ByVal Value As Int32)
            _CodResp_RNConf = New Nullable(Of Int32)(Value)
        End Set
    End Property


    ''' <summary>
    ''' Plain Int16; an unset value reads 0 instead of throwing.
    ''' </summary>
    Private _Emp_RNConf As Int16
    Public Overridable Property  Emp_RNConf() As Int16
        Get
            Return Me._Emp_RNConf
        End Get
        Set(ByVal Value As Int16)
            _Emp_RNConf = Value
        End Set
    End Property


    Private _Anexos_RNConf As Nullable(Of Byte)
    Public Overridable Property  Anexos_RNConf() As Byte
        Get
            Return Me._Anexos_RNConf.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_RNConf = New Nullable(Of Byte)(Value)
        End Set
    End Property


    ''' <summary>
    ''' Nullable-backed Int32. Reading it before it was ever set throws, and an absent value cannot
    ''' be expressed through this property, since the setter accepts only an Int32.
    ''' </summary>
    Private _NumNConfPai_RnConf As Nullable(Of Int32)
    Public Overridable Property  NumNConfPai_RnConf() As Int32
        Get
            Return Me._NumNConfPai_RnConf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumNConfPai_RnConf = New Nullable(Of Int32)(Value)
        End Set
    End Property


    ''' <summary>
    ''' Nullable(Of Byte) like Anexos_RNConf; read-before-set throws rather than returning 0.
    ''' </summary>
    Private _Concluida_RNConf As Nullable(Of Byte)
    Public Overridable Property  Concluida_RNConf() As Byte
        Get
            Return Me._Concluida_RNConf.Value
        End Get
        Set(ByVal Value As Byte)
            _Concluida_RNConf = New Nullable(Of Byte)(Value)
        End Set
    End Property


    Private _UsrConcluiu_RNConf As String
    Public Overridable Property  UsrConcluiu_RNConf() As String
        Get
            Return Me._UsrConcluiu_RNConf
        End Get
        Set(ByVal Value As String)
            _UsrConcluiu_RNConf = Value
        End Set
    End Property


    ''' <summary>
    ''' Nullable(Of DateTime). The full constructor always fills it, so only instances built with
    ''' New() and never assigned can hit the throwing getter.
    ''' </summary>
    Private _DtConcluiu_RNConf As Nullable(Of DateTime)
    Public Overridable Property  DtConcluiu_RNConf() As DateTime
        Get
            Return Me._DtConcluiu_RNConf.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtConcluiu_RNConf = New Nullable(Of DateTime)(Value)
        End Set
    End Property


    Private _CodCateg_RNConf As String
    Public Overridable Property  CodCateg_RNConf() As String
        Get
            Return Me._CodCateg_RNConf
        End Get
        Set(ByVal Value As String)
            _CodCateg_RNConf = Value
        End Set
    End Property


    ''' <summary>
    ''' Nullable-backed Int32 with the same rule: assign before reading.
    ''' </summary>
    Private _NumVtwf_RNConf As Nullable(Of Int32)
    Public Overridable Property  NumVtwf_RNConf() As Int32
        Get
            Return Me._NumVtwf_RNConf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumVtwf_RNConf = New Nullable(Of Int32)(Value)
        End Set
    End Property


    Private _Origem_RNConf As String
    Public Overridable Property  Origem_RNConf() As String
        Get
            Return Me._Origem_RNConf
        End Get
        Set(ByVal Value As String)
            _Origem_RNConf = Value
        End Set
    End Property
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Per-instance cache for ColumnNames; Nothing until first requested.
    ''' </summary>
    Private _columnNames As _RegistroNaoConformidade.RegistroNaoConformidadeColumnNames
    Public Function ColumnNames() As _RegistroNaoConformidade.RegistroNaoConformidadeColumnNames
        ' Built on the first call only; later calls on this instance return the same object, while
        ' each separate instance creates its own.
        If _columnNames Is Nothing Then
            _columnNames = New _RegistroNaoConformidade.RegistroNaoConformidadeColumnNames()
        End If
        Return _columnNames
    End Function
#End Region
End Class
