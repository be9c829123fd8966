' Carries one record of an Integer and three strings as a COM-visible object derived from Info.
' Values are stored and returned exactly as given, either through the four-argument constructor or
' the setters. ColumnNames supplies one lazily created companion object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigLayoutTelaInfo
    Inherits Info

    ''' <summary>
    ''' Defaults to 0 when the parameterless constructor is used. The three string fields default to
    ''' Nothing.
    ''' </summary>
    Private _Num_CfgLt As Integer
    Private _CodTela_CfgLt As String
    Private _Modelo_CfgLt As String
    Private _UsrConfig_CfgLt As String

    Sub New()
    End Sub

    Sub New( _
   ByVal Num_CfgLt As Integer, _
   ByVal CodTela_CfgLt As String, _
   ByVal Modelo_CfgLt As String, _
   ByVal UsrConfig_CfgLt As String)


        ' The constructor assigns through the Overridable properties. An overriding setter in a
        ' subclass therefore runs during base construction, before the subclass's own fields are
        ' initialized.
        Me.Num_CfgLt = Num_CfgLt
        Me.CodTela_CfgLt = CodTela_CfgLt
        Me.Modelo_CfgLt = Modelo_CfgLt
        Me.UsrConfig_CfgLt = UsrConfig_CfgLt

    End Sub

    Public Overridable Property Num_CfgLt() As Integer
        Get
            Return _Num_CfgLt
        End Get
        Set(ByVal Value As Integer)
            _Num_CfgLt = Value
        End Set
    End Property
    Public Overridable Property CodTela_CfgLt() As String
        Get
            Return _CodTela_CfgLt
        End Get
        Set(ByVal Value As String)
            _CodTela_CfgLt = Value
        End Set
    End Property
    Public Overridable Property Modelo_CfgLt() As String
        Get
            Return _Modelo_CfgLt
        End Get
        Set(ByVal Value As String)
            _Modelo_CfgLt = Value
        End Set
    End Property
    Public Overridable Property UsrConfig_CfgLt() As String
        Get
            Return _UsrConfig_CfgLt
        End Get
        Set(ByVal Value As String)
            _UsrConfig_CfgLt = Value
        End Set
    End Property

    Private _columnNames As _ConfigLayoutTela.ConfigLayoutTelaColumnNames
    Function ColumnNames() As _ConfigLayoutTela.ConfigLayoutTelaColumnNames
        ' The object is built only when first requested and then cached in _columnNames. Repeated
        ' calls on one instance return the same object.
        If _columnNames Is Nothing Then _columnNames = New _ConfigLayoutTela.ConfigLayoutTelaColumnNames
        Return _columnNames
    End Function

End Class
