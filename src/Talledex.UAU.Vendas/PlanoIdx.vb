''' <summary>
''' Holds a group code, an index text, a date and a new date, each a plain property over its own
''' backing field. The parameterless constructor leaves these at their defaults: 0, Nothing and the
''' minimum Date value. The four-argument constructor assigns each value through its property. The
''' attribute keeps the class hidden from COM clients.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class PlanoIdx

    Public Sub New()

    End Sub

    Public Property codGrupoPlanoIdx() As Integer
        Get
            Return m_codGrupoPlanoIdx
        End Get
        Set(value As Integer)
            m_codGrupoPlanoIdx = value
        End Set
    End Property
    Private m_codGrupoPlanoIdx As Integer

    Public Property indice() As String
        Get
            Return m_indice
        End Get
        Set(value As String)
            m_indice = value
        End Set
    End Property
    Private m_indice As String

    Public Property data() As Date
        Get
            Return m_data
        End Get
        Set(value As Date)
            m_data = value
        End Set
    End Property
    Private m_data As Date

    Public Property novaData() As Date
        Get
            Return m_novaData
        End Get
        Set(value As Date)
            m_novaData = value
        End Set
    End Property
    Private m_novaData As Date

    Public Sub New(ByVal codGrupoPlanoIdx As Integer,
                    ByVal indice As String,
                    ByVal data As Date,
                    ByVal novaData As Date)
        Me.codGrupoPlanoIdx = codGrupoPlanoIdx
        Me.indice = indice
        Me.data = data
        Me.novaData = novaData
    End Sub
 End Class
