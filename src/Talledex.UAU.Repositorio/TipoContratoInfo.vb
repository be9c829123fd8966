' Holds four values of one record (a string code, a description, a Byte status and a Boolean flag)
' in a COM-visible object derived from Info, and hands out a cached column-name object from the
' data layer.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class TipoContratoInfo
    Inherits Info


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Routes each argument through its Overridable property, so subclass setter overrides run
    ''' during construction as well.
    ''' </summary>
    Public Sub New(ByVal Cod_TipCon As String,ByVal Descr_TipCon As String,ByVal AtInat_TipCon As Byte,ByVal TipoFaturamentoDireto_TipCon As Boolean)
        Me.Cod_TipCon = Cod_TipCon
        Me.Descr_TipCon = Descr_TipCon
        Me.AtInat_TipCon = AtInat_TipCon
        Me.TipoFaturamentoDireto_TipCon = TipoFaturamentoDireto_TipCon
    End Sub

    Private _Cod_TipCon As String
    Public Overridable Property Cod_TipCon() As String
        Get
            Return _Cod_TipCon
        End Get
        Set(ByVal Value As String)
            _Cod_TipCon = Value
        End Set
    End Property

    Private _Descr_TipCon As String
    Public Overridable Property Descr_TipCon() As String
        Get
            Return _Descr_TipCon
        End Get
        Set(ByVal Value As String)
            _Descr_TipCon = Value
        End Set
    End Property

    ''' <summary>
    ''' The status is a Byte, like AtInat_tct in TipoContaTributoInfo but unlike the Boolean AtInat
    ''' members elsewhere. Any value 0 to 255 is stored as given.
    ''' </summary>
    Private _AtInat_TipCon As Byte
    Public Overridable Property AtInat_TipCon() As Byte
        Get
            Return _AtInat_TipCon
        End Get
        Set(ByVal Value As Byte)
            _AtInat_TipCon = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain Boolean: unset objects read False.
    ''' </summary>
    Private _TipoFaturamentoDireto_TipCon As Boolean
    Public Overridable Property TipoFaturamentoDireto_TipCon() As Boolean
        Get
            Return _TipoFaturamentoDireto_TipCon
        End Get
        Set(ByVal Value As Boolean)
            _TipoFaturamentoDireto_TipCon = Value
        End Set
    End Property

    Private _ColumnNames As _TipoContrato.TipoContratoColumnNames

    ''' <summary>
    ''' Lazily creates the column-name object once per instance and returns the cached one on each
    ''' later call.
    ''' </summary>
    Public Function ColumnNames() As _TipoContrato.TipoContratoColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _TipoContrato.TipoContratoColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
