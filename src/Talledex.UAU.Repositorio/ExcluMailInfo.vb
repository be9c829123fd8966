' Holds ten values: text, two Bytes, a Long number and three dates, two of which sit over Nullable
' fields. Dthrread_mail and Dtharquiv_mail throw InvalidOperationException when read on an
' instance where they were never assigned, so code that builds an empty instance and reads them
' first fails. The full constructor assigns both, so its instances read without error. ColumnNames
' creates a column-names object of the nested type under _ExcluMail and caches it.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ExcluMailInfo
    Inherits Info

    Private _To_mail As String
    Public Overridable Property To_mail() As String
        Get
            Return _To_mail
        End Get
        Set(ByVal Value As String)
            _To_mail = Value
        End Set
    End Property

    Private _From_mail As String
    Public Overridable Property From_mail() As String
        Get
            Return _From_mail
        End Get
        Set(ByVal Value As String)
            _From_mail = Value
        End Set
    End Property

    ''' <summary>
    ''' This is a plain Date, unlike the two Nullable-backed dates, so when unset it reads as the
    ''' default Date rather than throwing.
    ''' </summary>
    Private _Dthrsend_mail As Date
    Public Overridable Property Dthrsend_mail() As Date
        Get
            Return _Dthrsend_mail
        End Get
        Set(ByVal Value As Date)
            _Dthrsend_mail = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning through the property always leaves HasValue True; no path here marks this date as
    ''' not yet set again.
    ''' </summary>
    Private _Dthrread_mail As Nullable(Of Date)
    Public Overridable Property Dthrread_mail() As Date
        Get
            Return _Dthrread_mail.Value
        End Get
        Set(ByVal Value As Date)
            _Dthrread_mail = New Nullable(Of Date)(Value)
        End Set
    End Property

    Private _Msg_mail As String
    Public Overridable Property Msg_mail() As String
        Get
            Return _Msg_mail
        End Get
        Set(ByVal Value As String)
            _Msg_mail = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte range is 0 to 255. A value like 256 passed as Integer throws OverflowException at the
    ''' implicit conversion that Option Strict Off allows.
    ''' </summary>
    Private _Stsend_mail As Byte
    Public Overridable Property Stsend_mail() As Byte
        Get
            Return _Stsend_mail
        End Get
        Set(ByVal Value As Byte)
            _Stsend_mail = Value
        End Set
    End Property

    Private _Stread_mail As Byte
    Public Overridable Property Stread_mail() As Byte
        Get
            Return _Stread_mail
        End Get
        Set(ByVal Value As Byte)
            _Stread_mail = Value
        End Set
    End Property

    Private _Ass_mail As String
    Public Overridable Property Ass_mail() As String
        Get
            Return _Ass_mail
        End Get
        Set(ByVal Value As String)
            _Ass_mail = Value
        End Set
    End Property

    Private _Dtharquiv_mail As Nullable(Of Date)
    Public Overridable Property Dtharquiv_mail() As Date
        Get
            Return _Dtharquiv_mail.Value
        End Get
        Set(ByVal Value As Date)
            _Dtharquiv_mail = New Nullable(Of Date)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Int64 matches the constructor's Long parameter, since Long and Int64 are the same type.
    ''' </summary>
    Private _Num_mail As Int64
    Public Overridable Property Num_mail() As Int64
        Get
            Return _Num_mail
        End Get
        Set(ByVal Value As Int64)
            _Num_mail = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    'Construtor que já inicializa os valores 
    Public Sub New( _
        ByVal To_mail As String, _
        ByVal From_mail As String, _
        ByVal Dthrsend_mail As Date, _
        ByVal Dthrread_mail As Date, _
        ByVal Msg_mail As String, _
        ByVal Stsend_mail As Byte, _
        ByVal Stread_mail As Byte, _
        ByVal Ass_mail As String, _
        ByVal Dtharquiv_mail As Date, _
        ByVal Num_mail As Long)
        MyBase.New()

        Me.To_mail = To_mail
        Me.From_mail = From_mail
        Me.Dthrsend_mail = Dthrsend_mail
        ' Both Nullable-backed dates are set here, so an instance from this constructor cannot
        ' throw on reading them. To leave either date unset, callers must use the parameterless
        ' constructor and assign the other values one by one.
        Me.Dthrread_mail = Dthrread_mail
        Me.Msg_mail = Msg_mail
        Me.Stsend_mail = Stsend_mail
        Me.Stread_mail = Stread_mail
        Me.Ass_mail = Ass_mail
        Me.Dtharquiv_mail = Dtharquiv_mail
        Me.Num_mail = Num_mail
    End Sub

    Private columnNames_M As _ExcluMail.ExcluMailColumnNames

    Public Function ColumnNames() As _ExcluMail.ExcluMailColumnNames
        If columnNames_M Is Nothing Then
            columnNames_M = New _ExcluMail.ExcluMailColumnNames
        End If

        Return columnNames_M
    End Function
End Class
