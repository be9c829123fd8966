' Carries the nine values of one mail message as a data object derived from Info and exposed to
' COM through an AutoDual class interface. The full constructor sets each value through its
' Overridable property. Only Dthrread_mail uses a Nullable field, whose getter throws until set;
' the other fields return their defaults. ColumnNames caches one column-names object per instance.
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual generates a dual COM interface from the public members, so the public member list is
''' what COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MailInfo
    Inherits Talledex.UAU.DAL.Info

    Public Sub New()
        ' After this constructor, Dthrread_mail throws InvalidOperationException on read until
        ' assigned. Dthrsend_mail reads as Date.MinValue, and both status bytes read as zero.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Routes every argument through the Overridable setters, so Dthrread_mail always holds a value
    ''' afterwards, even when the caller passes Date.MinValue.
    ''' </summary>
    Public Sub New(ByVal To_mail As String, ByVal From_mail As String, ByVal Dthrsend_mail As Date, ByVal Dthrread_mail As Date, ByVal Msg_mail As String, ByVal Stsend_mail As Byte, ByVal Stread_mail As Byte, ByVal Ass_mail As String, ByVal Num_mail As Long)
        Me.To_mail = To_mail
        Me.From_mail = From_mail
        Me.Dthrsend_mail = Dthrsend_mail
        Me.Dthrread_mail = Dthrread_mail
        Me.Msg_mail = Msg_mail
        Me.Stsend_mail = Stsend_mail
        Me.Stread_mail = Stread_mail
        Me.Ass_mail = Ass_mail
        Me.Num_mail = Num_mail
    End Sub

    Private _To_mail As String
    ''' <summary>
    ''' Email do destinatário da mensagem
    ''' </summary>
    Public Overridable Property To_mail() As String
        Get
            Return Me._To_mail
        End Get
        Set(ByVal value As String)
            Me._To_mail = value
        End Set
    End Property

    Private _From_mail As String
    ''' <summary>
    ''' Email do remetente
    ''' </summary>
    Public Overridable Property From_mail() As String
        Get
            Return Me._From_mail
        End Get
        Set(ByVal value As String)
            Me._From_mail = value
        End Set
    End Property

    Private _Dthrsend_mail As Date
    ''' <summary>
    ''' Data/hora do envio da mensagem
    ''' </summary>
    Public Overridable Property Dthrsend_mail() As Date
        Get
            Return Me._Dthrsend_mail
        End Get
        Set(ByVal value As Date)
            Me._Dthrsend_mail = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable, unlike Dthrsend_mail: the getter reads .Value and throws while nothing is stored.
    ''' The setter always wraps, so once set the field cannot become empty through this property.
    ''' </summary>
    Private _Dthrread_mail As System.Nullable(Of Date)
    ''' <summary>
    ''' Data/hora da leitura da mensagem
    ''' </summary>
    Public Overridable Property Dthrread_mail() As Date
        Get
            Return Me._Dthrread_mail.Value
        End Get
        Set(ByVal value As Date)
            Me._Dthrread_mail = New System.Nullable(Of Date)(value)
        End Set
    End Property

    Private _Msg_mail As String
    ''' <summary>
    ''' Corpo da mensagem
    ''' </summary>
    Public Overridable Property Msg_mail() As String
        Get
            Return Me._Msg_mail
        End Get
        Set(ByVal value As String)
            Me._Msg_mail = value
        End Set
    End Property

    ''' <summary>
    ''' Byte limits the status to 0 through 255; Stread_mail has the same range.
    ''' </summary>
    Private _Stsend_mail As Byte
    ''' <summary>
    ''' Status do envio da mensagem
    ''' </summary>
    Public Overridable Property Stsend_mail() As Byte
        Get
            Return Me._Stsend_mail
        End Get
        Set(ByVal value As Byte)
            Me._Stsend_mail = value
        End Set
    End Property

    Private _Stread_mail As Byte
    ''' <summary>
    ''' Status da leitura da mensagem
    ''' </summary>
    Public Overridable Property Stread_mail() As Byte
        Get
            Return Me._Stread_mail
        End Get
        Set(ByVal value As Byte)
            Me._Stread_mail = value
        End Set
    End Property

    Private _Ass_mail As String
    ''' <summary>
    ''' Assunto da mensagem
    ''' </summary>
    Public Overridable Property Ass_mail() As String
        Get
            Return Me._Ass_mail
        End Get
        Set(ByVal value As String)
            Me._Ass_mail = value
        End Set
    End Property

    ''' <summary>
    ''' A Long, so it can exceed the Integer range used for numbers in some sibling records.
    ''' </summary>
    Private _Num_mail As Long
    Public Overridable Property Num_mail() As Long
        Get
            Return Me._Num_mail
        End Get
        Set(ByVal value As Long)
            Me._Num_mail = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as Nothing and is filled on the first ColumnNames call.
    ''' </summary>
    Private _Mail As _Mail.MailColumnNames
    ''' <summary>
    ''' Obtém os nomes das colunas
    ''' </summary>
    Public Function ColumnNames() As _Mail.MailColumnNames
        ' Builds the column-names object once; every later call returns the same reference.
        If _Mail Is Nothing Then
            _Mail = New _Mail.MailColumnNames
        End If

        Return _Mail
    End Function

End Class
