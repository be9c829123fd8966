' Holds one record's five values as a COM-visible object with read/write properties. It is filled
' either all at once through the full constructor or one property at a time after the empty
' constructor. ColumnNames returns a _CAP.CAPColumnNames object that is created on first request
' and then kept for this instance.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes the runtime generate a dual COM class interface over the public members, so COM
''' callers can bind to these properties early or late.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CAPInfo
    Inherits Info


    Private _Codigo_cger As String
    Private _Desc_cger As String
    Private _TipoCap_Cger As Byte
    Private _AtInat_cger As Byte
    ''' <summary>
    ''' This is the only nullable field here; it stays Nothing until Anexos_Cger is assigned, either
    ''' directly or through the full constructor.
    ''' </summary>
    Private _Anexos_Cger As Byte?

    Public Sub New(Codigo_cger As String, Desc_cger As String, TipoCap_Cger As Byte, AtInat_cger As Byte, Anexos_Cger As Byte)
        Me.Codigo_cger = Codigo_cger
        Me.Desc_cger = Desc_cger
        Me.TipoCap_Cger = TipoCap_Cger
        Me.AtInat_cger = AtInat_cger
        Me.Anexos_Cger = Anexos_Cger
    End Sub
    Public Sub New()
    End Sub


    Public Overridable Property Codigo_cger() As String
        Get
            Return _Codigo_cger
        End Get
        Set(ByVal value As String)
            _Codigo_cger = value
        End Set
    End Property
    Public Overridable Property Desc_cger() As String
        Get
            Return _Desc_cger
        End Get
        Set(ByVal value As String)
            _Desc_cger = value
        End Set
    End Property
    Public Overridable Property TipoCap_Cger() As Byte
        Get
            Return _TipoCap_Cger
        End Get
        Set(ByVal value As Byte)
            _TipoCap_Cger = value
        End Set
    End Property
    Public Overridable Property AtInat_cger() As Byte
        Get
            Return _AtInat_cger
        End Get
        Set(ByVal value As Byte)
            _AtInat_cger = value
        End Set
    End Property
    Public Overridable Property Anexos_Cger() As Byte
        Get
            ' Unwraps the nullable field, so reading it after New() with no assignment throws
            ' InvalidOperationException.
            Return _Anexos_Cger.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_Cger = value
        End Set
    End Property

    Dim _columnNames As _CAP.CAPColumnNames
    Public Function ColumnNames() As _CAP.CAPColumnNames
        If (_columnNames Is Nothing) Then
            _columnNames = New _CAP.CAPColumnNames()
        End If
        Return _columnNames
    End Function

End Class
