''' <summary>
''' Holds seven values behind overridable properties on top of Talledex.UAU.DAL.Info. Two of them,
''' DataAlt_Form and Anexos_Form, are stored in Nullable fields but exposed as plain DateTime and
''' Byte. The properties therefore cannot read or write an empty value: each setter stores a value
''' and each getter unwraps with .Value. ColumnNames gives a per-instance helper built on the first
''' call.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FormularioInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Campos"
    Private _Num_Form As Short
    Private _Descr_Form As String
    ''' <summary>
    ''' Starts empty after the empty constructor, and only gains a value through the DataAlt_Form
    ''' setter or the seven-argument constructor.
    ''' </summary>
    Private _DataAlt_Form As Nullable(Of DateTime)
    Private _UsrAlt_Form As String
    Private _Anexos_Form As Nullable(Of Byte)
    Private _AtInat_form As Byte
    Private _RespObrigat_Form As Byte
#End Region

#Region "Construtores"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Because every property is set here, both Nullable fields are filled, so an object built this
    ''' way can read DataAlt_Form and Anexos_Form without error.
    ''' </summary>
    Public Sub New(ByVal Num_Form As Short, ByVal Descr_Form As String, ByVal DataAlt_Form As DateTime, ByVal UsrAlt_Form As String, ByVal Anexos_Form As Byte, ByVal AtInat_form As Byte, ByVal RespObrigat_Form As Byte)
        Me.Num_Form = Num_Form
        Me.Descr_Form = Descr_Form
        Me.DataAlt_Form = DataAlt_Form
        Me.UsrAlt_Form = UsrAlt_Form
        Me.Anexos_Form = Anexos_Form
        Me.AtInat_form = AtInat_form
        Me.RespObrigat_Form = RespObrigat_Form
    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property Num_Form() As Short
        Get
            Return _Num_Form
        End Get
        Set(ByVal value As Short)
            _Num_Form = value
        End Set
    End Property

    Public Overridable Property Descr_Form() As String
        Get
            Return _Descr_Form
        End Get
        Set(ByVal value As String)
            _Descr_Form = value
        End Set
    End Property

    ''' <summary>
    ''' Unwraps the Nullable field with .Value, which throws InvalidOperationException when no value
    ''' has been set, for example when it is read right after New().
    ''' </summary>
    Public Overridable Property DataAlt_Form() As DateTime
        Get
            Return _DataAlt_Form.Value
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_Form = value
        End Set
    End Property

    Public Overridable Property UsrAlt_Form() As String
        Get
            Return _UsrAlt_Form
        End Get
        Set(ByVal value As String)
            _UsrAlt_Form = value
        End Set
    End Property

    ''' <summary>
    ''' Unwraps the same way as DataAlt_Form: once set to 0 it returns 0, but if it was never set it
    ''' throws instead of returning 0.
    ''' </summary>
    Public Overridable Property Anexos_Form() As Byte
        Get
            Return _Anexos_Form.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_Form = value
        End Set
    End Property

    Public Overridable Property AtInat_form() As Byte
        Get
            Return _AtInat_form
        End Get
        Set(ByVal value As Byte)
            _AtInat_form = value
        End Set
    End Property

    Public Overridable Property RespObrigat_Form() As Byte
        Get
            Return _RespObrigat_Form
        End Get
        Set(ByVal value As Byte)
            _RespObrigat_Form = value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    Private _columnNames As _Formulario.FormularioColumnNames
    Public Function ColumnNames() As _Formulario.FormularioColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _Formulario.FormularioColumnNames
        End If

        Return _columnNames
    End Function
#End Region


End Class
