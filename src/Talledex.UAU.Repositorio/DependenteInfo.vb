''' <summary>
''' Carries one record of twenty-six values, including the Integer codes CodFunc_Dep and
''' CodDepCad_Dep, behind Overridable properties on the Info base class, marked for COM with an
''' AutoDual class interface. Fifteen backing fields are Nullable, while every property exposes a
''' plain Date, Byte or Double. The nullable state is therefore only visible before the first
''' assignment. The parameterless constructor leaves those fields empty, and the full constructor,
''' which takes only non-nullable arguments, fills all of them. ColumnNames hands out one lazily
''' built column-names object per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DependenteInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Plain Integer, so a record built with the parameterless constructor reads 0 here and in
    ''' CodDepCad_Dep until assigned.
    ''' </summary>
    Private _CodFunc_Dep As Integer


    Private _CodDepCad_Dep As Integer


    ''' <summary>
    ''' First of the Nullable fields. Its property reads and writes plain Date, so once set, the
    ''' field cannot be returned to an empty state through the property.
    ''' </summary>
    Private _DataCasam_Dep As System.Nullable(Of Date)


    ''' <summary>
    ''' The four string fields default to Nothing, not an empty string, until assigned.
    ''' </summary>
    Private _CartorioNasc_Dep As String


    Private _TermoNasc_Dep As String


    Private _LivroNasc_Dep As String


    Private _FolhaNasc_Dep As String


    Private _DataCertidao_Dep As System.Nullable(Of Date)


    Private _DataBaixa_Dep As System.Nullable(Of Date)


    ''' <summary>
    ''' Nullable Byte behind a Byte property. Like the other Byte values here it only holds 0 to
    ''' 255, so a caller converting a larger number such as 300 fails at that conversion.
    ''' </summary>
    Private _DepIrrf_Dep As System.Nullable(Of Byte)


    Private _DepSalFam_Dep As System.Nullable(Of Byte)


    ''' <summary>
    ''' Unlike the neighbouring Byte fields, this one is not Nullable, so a fresh instance reads 0
    ''' here instead of failing on read.
    ''' </summary>
    Private _NumGPar_Dep As Byte


    Private _UsrAlt_Dep As String


    ''' <summary>
    ''' Plain Date, so a fresh instance reads #1/1/0001# (Date.MinValue) here rather than an empty
    ''' value.
    ''' </summary>
    Private _DataAlt_Dep As Date


    ''' <summary>
    ''' Plain Boolean, False until set; PensaoAlim_Dep follows the same rule.
    ''' </summary>
    Private _Invalido_Dep As Boolean


    Private _Situacao_Dep As System.Nullable(Of Byte)


    Private _Permanente_Dep As System.Nullable(Of Byte)


    Private _Universitario_Dep As System.Nullable(Of Byte)


    Private _DataInicio_Dep As System.Nullable(Of Date)


    Private _DataCancelamento_Dep As System.Nullable(Of Date)


    Private _PensaoAlim_Dep As Boolean


    ''' <summary>
    ''' Percentual_Dep and Valor_Dep are separate Nullable Double fields. Nothing in this class
    ''' links one to the other or checks their ranges.
    ''' </summary>
    Private _Percentual_Dep As System.Nullable(Of Double)


    Private _Valor_Dep As System.Nullable(Of Double)


    Private _DtInicioPens_Dep As System.Nullable(Of Date)


    Private _DtTerminoPens_Dep As System.Nullable(Of Date)


    Private _DataBaixaIRRF_Dep As System.Nullable(Of Date)


    ''' <summary>
    ''' Leaves every Nullable field empty and every plain field at its type default (0, False,
    ''' Nothing or #1/1/0001#). The Nullable ones must be assigned before their properties are read.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns all twenty-six values in declaration order through the Overridable setters, so a
    ''' subclass override runs during construction, before the subclass's own constructor body.
    ''' Every parameter is non-nullable, so a caller cannot leave a date empty here. Passing Nothing
    ''' for a Date parameter stores #1/1/0001#, which HasValue then reports as present.
    ''' </summary>
    Public Sub New(ByVal CodFunc_Dep As Integer, ByVal CodDepCad_Dep As Integer, ByVal DataCasam_Dep As Date, 
            ByVal CartorioNasc_Dep As String, ByVal TermoNasc_Dep As String, ByVal LivroNasc_Dep As String, 
            ByVal FolhaNasc_Dep As String, ByVal DataCertidao_Dep As Date, ByVal DataBaixa_Dep As Date, 
            ByVal DepIrrf_Dep As Byte, ByVal DepSalFam_Dep As Byte, ByVal NumGPar_Dep As Byte, ByVal UsrAlt_Dep As String, 
            ByVal DataAlt_Dep As Date, ByVal Invalido_Dep As Boolean, ByVal Situacao_Dep As Byte, ByVal Permanente_Dep As Byte, 
            ByVal Universitario_Dep As Byte, ByVal DataInicio_Dep As Date, ByVal DataCancelamento_Dep As Date, 
            ByVal PensaoAlim_Dep As Boolean, ByVal Percentual_Dep As Double, ByVal Valor_Dep As Double, 
            ByVal DtInicioPens_Dep As Date, ByVal DtTerminoPens_Dep As Date, ByVal DataBaixaIRRF_Dep As Date)
        Me.CodFunc_Dep = CodFunc_Dep

        Me.CodDepCad_Dep = CodDepCad_Dep

        Me.DataCasam_Dep = DataCasam_Dep

        Me.CartorioNasc_Dep = CartorioNasc_Dep

        Me.TermoNasc_Dep = TermoNasc_Dep

        Me.LivroNasc_Dep = LivroNasc_Dep

        Me.FolhaNasc_Dep = FolhaNasc_Dep

        Me.DataCertidao_Dep = DataCertidao_Dep

        Me.DataBaixa_Dep = DataBaixa_Dep

        Me.DepIrrf_Dep = DepIrrf_Dep

        Me.DepSalFam_Dep = DepSalFam_Dep

        Me.NumGPar_Dep = NumGPar_Dep

        Me.UsrAlt_Dep = UsrAlt_Dep

        Me.DataAlt_Dep = DataAlt_Dep

        Me.Invalido_Dep = Invalido_Dep

        Me.Situacao_Dep = Situacao_Dep

        Me.Permanente_Dep = Permanente_Dep

        Me.Universitario_Dep = Universitario_Dep

        Me.DataInicio_Dep = DataInicio_Dep

        Me.DataCancelamento_Dep = DataCancelamento_Dep

        Me.PensaoAlim_Dep = PensaoAlim_Dep

        Me.Percentual_Dep = Percentual_Dep

        Me.Valor_Dep = Valor_Dep

        Me.DtInicioPens_Dep = DtInicioPens_Dep

        Me.DtTerminoPens_Dep = DtTerminoPens_Dep

        Me.DataBaixaIRRF_Dep = DataBaixaIRRF_Dep

    End Sub

    Public Overridable Property CodFunc_Dep() As Integer
        Get
            Return Me._CodFunc_Dep
        End Get
        Set(ByVal Value As Integer)
            Me._CodFunc_Dep = Value
        End Set
    End Property

    Public Overridable Property CodDepCad_Dep() As Integer
        Get
            Return Me._CodDepCad_Dep
        End Get
        Set(ByVal Value As Integer)
            Me._CodDepCad_Dep = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter narrows Nullable(Of Date) to Date, which throws InvalidOperationException when
    ''' the field is still empty. The same holds for every getter over a Nullable field in this
    ''' class.
    ''' </summary>
    Public Overridable Property DataCasam_Dep() As Date
        Get
            Return Me._DataCasam_Dep
        End Get
        Set(ByVal Value As Date)
            Me._DataCasam_Dep = Value
        End Set
    End Property

    Public Overridable Property CartorioNasc_Dep() As String
        Get
            Return Me._CartorioNasc_Dep
        End Get
        Set(ByVal Value As String)
            Me._CartorioNasc_Dep = Value
        End Set
    End Property

    Public Overridable Property TermoNasc_Dep() As String
        Get
            Return Me._TermoNasc_Dep
        End Get
        Set(ByVal Value As String)
            Me._TermoNasc_Dep = Value
        End Set
    End Property

    Public Overridable Property LivroNasc_Dep() As String
        Get
            Return Me._LivroNasc_Dep
        End Get
        Set(ByVal Value As String)
            Me._LivroNasc_Dep = Value
        End Set
    End Property

    Public Overridable Property FolhaNasc_Dep() As String
        Get
            Return Me._FolhaNasc_Dep
        End Get
        Set(ByVal Value As String)
            Me._FolhaNasc_Dep = Value
        End Set
    End Property

    Public Overridable Property DataCertidao_Dep() As Date
        Get
            Return Me._DataCertidao_Dep
        End Get
        Set(ByVal Value As Date)
            Me._DataCertidao_Dep = Value
        End Set
    End Property

    Public Overridable Property DataBaixa_Dep() As Date
        Get
            Return Me._DataBaixa_Dep
        End Get
        Set(ByVal Value As Date)
            Me._DataBaixa_Dep = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter narrows Nullable(Of Byte) to Byte, so reading before assignment fails in the same
    ''' way as the date properties.
    ''' </summary>
    Public Overridable Property DepIrrf_Dep() As Byte
        Get
            Return Me._DepIrrf_Dep
        End Get
        Set(ByVal Value As Byte)
            Me._DepIrrf_Dep = Value
        End Set
    End Property

    Public Overridable Property DepSalFam_Dep() As Byte
        Get
            Return Me._DepSalFam_Dep
        End Get
        Set(ByVal Value As Byte)
            Me._DepSalFam_Dep = Value
        End Set
    End Property

    Public Overridable Property NumGPar_Dep() As Byte
        Get
            Return Me._NumGPar_Dep
        End Get
        Set(ByVal Value As Byte)
            Me._NumGPar_Dep = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_Dep() As String
        Get
            Return Me._UsrAlt_Dep
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_Dep = Value
        End Set
    End Property

    Public Overridable Property DataAlt_Dep() As Date
        Get
            Return Me._DataAlt_Dep
        End Get
        Set(ByVal Value As Date)
            Me._DataAlt_Dep = Value
        End Set
    End Property

    Public Overridable Property Invalido_Dep() As Boolean
        Get
            Return Me._Invalido_Dep
        End Get
        Set(ByVal Value As Boolean)
            Me._Invalido_Dep = Value
        End Set
    End Property

    Public Overridable Property Situacao_Dep() As Byte
        Get
            Return Me._Situacao_Dep
        End Get
        Set(ByVal Value As Byte)
            Me._Situacao_Dep = Value
        End Set
    End Property

    Public Overridable Property Permanente_Dep() As Byte
        Get
            Return Me._Permanente_Dep
        End Get
        Set(ByVal Value As Byte)
            Me._Permanente_Dep = Value
        End Set
    End Property

    Public Overridable Property Universitario_Dep() As Byte
        Get
            Return Me._Universitario_Dep
        End Get
        Set(ByVal Value As Byte)
            Me._Universitario_Dep = Value
        End Set
    End Property

    Public Overridable Property DataInicio_Dep() As Date
        Get
            Return Me._DataInicio_Dep
        End Get
        Set(ByVal Value As Date)
            Me._DataInicio_Dep = Value
        End Set
    End Property

    Public Overridable Property DataCancelamento_Dep() As Date
        Get
            Return Me._DataCancelamento_Dep
        End Get
        Set(ByVal Value As Date)
            Me._DataCancelamento_Dep = Value
        End Set
    End Property

    Public Overridable Property PensaoAlim_Dep() As Boolean
        Get
            Return Me._PensaoAlim_Dep
        End Get
        Set(ByVal Value As Boolean)
            Me._PensaoAlim_Dep = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Nullable Double; for example, assigning 12.5 keeps 12.5. An unassigned field fails
    ''' on read rather than returning 0.
    ''' </summary>
    Public Overridable Property Percentual_Dep() As Double
        Get
            Return Me._Percentual_Dep
        End Get
        Set(ByVal Value As Double)
            Me._Percentual_Dep = Value
        End Set
    End Property

    Public Overridable Property Valor_Dep() As Double
        Get
            Return Me._Valor_Dep
        End Get
        Set(ByVal Value As Double)
            Me._Valor_Dep = Value
        End Set
    End Property

    Public Overridable Property DtInicioPens_Dep() As Date
        Get
            Return Me._DtInicioPens_Dep
        End Get
        Set(ByVal Value As Date)
            Me._DtInicioPens_Dep = Value
        End Set
    End Property

    Public Overridable Property DtTerminoPens_Dep() As Date
        Get
            Return Me._DtTerminoPens_Dep
        End Get
        Set(ByVal Value As Date)
            Me._DtTerminoPens_Dep = Value
        End Set
    End Property

    ''' <summary>
    ''' Last of the Nullable date properties. The setter wraps the plain Date into the Nullable
    ''' field, leaving HasValue True from then on.
    ''' </summary>
    Public Overridable Property DataBaixaIRRF_Dep() As Date
        Get
            Return Me._DataBaixaIRRF_Dep
        End Get
        Set(ByVal Value As Date)
            Me._DataBaixaIRRF_Dep = Value
        End Set
    End Property

    Private _columnNames As _Dependente.DependenteColumnNames

    ''' <summary>
    ''' Returns the same column-names object on every call after the first, since it is only created
    ''' while _columnNames is Nothing.
    ''' </summary>
    Public Function ColumnNames() As _Dependente.DependenteColumnNames
        If _columnNames Is Nothing Then _columnNames = New _Dependente.DependenteColumnNames()
        Return _columnNames
    End Function

End Class
