' Holds one record of four values (three strings and an Integer) as a COM-visible object derived
' from Info. Values go in through the four-argument constructor or the property setters and come
' back unchanged through the getters, with no validation or conversion. ColumnNames hands out one
' companion object that is built lazily and then reused.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigLGPDInfo
    Inherits Info

    Private _Tabela_clgpd As String
    Private _Campo_clgpd As String
    Private _Classificacao_clgpd As String
    ''' <summary>
    ''' An Integer field, so a default-constructed object reports 0 here, while the three string
    ''' fields start as Nothing.
    ''' </summary>
    Private _CodObrigacao_clgpd As Integer

    Sub New()
    End Sub

    Sub New( _
   ByVal Tabela_clgpd As String, _
   ByVal Campo_clgpd As String, _
   ByVal Classificacao_clgpd As String, _
   ByVal CodObrigacao_clgpd As Integer)


        ' The constructor assigns through the Overridable properties, not the fields. A subclass
        ' that overrides a setter therefore has its override run here, before that subclass's own
        ' constructor body and field initializers run.
        Me.Tabela_clgpd = Tabela_clgpd
        Me.Campo_clgpd = Campo_clgpd
        Me.Classificacao_clgpd = Classificacao_clgpd
        Me.CodObrigacao_clgpd = CodObrigacao_clgpd

    End Sub

    Public Overridable Property Tabela_clgpd() As String
        Get
            Return _Tabela_clgpd
        End Get
        Set(ByVal Value As String)
            _Tabela_clgpd = Value
        End Set
    End Property
    Public Overridable Property Campo_clgpd() As String
        Get
            Return _Campo_clgpd
        End Get
        Set(ByVal Value As String)
            _Campo_clgpd = Value
        End Set
    End Property
    Public Overridable Property Classificacao_clgpd() As String
        Get
            Return _Classificacao_clgpd
        End Get
        Set(ByVal Value As String)
            _Classificacao_clgpd = Value
        End Set
    End Property
    Public Overridable Property CodObrigacao_clgpd() As Integer
        Get
            Return _CodObrigacao_clgpd
        End Get
        Set(ByVal Value As Integer)
            _CodObrigacao_clgpd = Value
        End Set
    End Property

    Private _columnNames As _ConfigLGPD.ConfigLGPDColumnNames
    ''' <summary>
    ''' The object is created on the first call and the same instance is returned on every later
    ''' call of this ConfigLGPDInfo. Every caller gets one shared object per instance.
    ''' </summary>
    Function ColumnNames() As _ConfigLGPD.ConfigLGPDColumnNames
        If _columnNames Is Nothing Then _columnNames = New _ConfigLGPD.ConfigLGPDColumnNames
        Return _columnNames
    End Function

End Class
