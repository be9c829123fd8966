' Holds a string code and a description for one record in a COM-visible object derived from Info,
' with a column-name object from the data layer created on first use.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class TipoEventoInfo
    Inherits Info


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets both values through their Overridable properties, so overriding setters in a subclass
    ''' also run here.
    ''' </summary>
    Public Sub New(ByVal Codigo_tipEvt As String,ByVal Desc_tipEvt As String)
        Me.Codigo_tipEvt = Codigo_tipEvt
        Me.Desc_tipEvt = Desc_tipEvt
    End Sub

    Private _Codigo_tipEvt As String
    Public Overridable Property Codigo_tipEvt() As String
        Get
            Return _Codigo_tipEvt
        End Get
        Set(ByVal Value As String)
            _Codigo_tipEvt = Value
        End Set
    End Property

    Private _Desc_tipEvt As String
    Public Overridable Property Desc_tipEvt() As String
        Get
            Return _Desc_tipEvt
        End Get
        Set(ByVal Value As String)
            _Desc_tipEvt = Value
        End Set
    End Property

    Private _ColumnNames As _TipoEvento.TipoEventoColumnNames

    ''' <summary>
    ''' Returns the same column-name instance on every call after the first, which creates it.
    ''' </summary>
    Public Function ColumnNames() As _TipoEvento.TipoEventoColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _TipoEvento.TipoEventoColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
