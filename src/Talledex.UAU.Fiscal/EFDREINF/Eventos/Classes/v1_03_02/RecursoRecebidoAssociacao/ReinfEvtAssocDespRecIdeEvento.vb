' Carries the event identification block: three Byte codes, two strings and a Date. All six
' members follow the XmlSerializer "Specified" pattern and start unflagged, so a caller must set
' each value together with its flag, or that element is omitted. The setters only store values,
' and no range, pairing or date rule is enforced anywhere in the class.
Namespace EFDREINF.Eventos.Classes.v1_03_02.RecursoRecebidoAssociacao

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtAssocDespRecIdeEvento


        ''' <summary>
        ''' Byte range is 0 to 255; no check ties indRetif to nrRecibo, so any dependence between
        ''' them is left to the code that fills this object.
        ''' </summary>
        Private _indRetif As Byte
        Private _indRetifSpecified As Boolean

        Private _nrRecibo As String
        Private _nrReciboSpecified As Boolean

        ''' <summary>
        ''' With no DataType given, XmlSerializer writes a Date in full date-and-time form. A value
        ''' built as the first day of a month therefore still carries its day and midnight time in
        ''' the output.
        ''' </summary>
        Private _perApur As Date
        Private _perApurSpecified As Boolean

        Private _tpAmb As Byte
        Private _tpAmbSpecified As Boolean

        Private _procEmi As Byte
        Private _procEmiSpecified As Boolean

        Private _verProc As String
        Private _verProcSpecified As Boolean


        ''' <summary>
        ''' Until assigned, perApur holds Date's default of 1 January of year 1; with
        ''' perApurSpecified False that default is never written.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.indRetifSpecified = False
            Me.nrReciboSpecified = False
            Me.perApurSpecified = False
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        Public Property indRetif As Byte
            Get
                Return Me._indRetif
            End Get
            Set(value As Byte)

                Me._indRetif = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore stops the flag from appearing as its own element; the serializer pairs it with
        ''' indRetif only by name.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indRetifSpecified As Boolean
            Get
                Return Me._indRetifSpecified
            End Get
            Set(value As Boolean)
                Me._indRetifSpecified = value
            End Set
        End Property

        Public Property nrRecibo As String
            Get
                Return Me._nrRecibo
            End Get
            Set(value As String)
                Me._nrRecibo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrReciboSpecified As Boolean
            Get
                Return Me._nrReciboSpecified
            End Get
            Set(value As Boolean)
                Me._nrReciboSpecified = value
            End Set
        End Property

        Public Property perApur As Date
            Get
                Return Me._perApur
            End Get
            Set(value As Date)
                Me._perApur = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property perApurSpecified As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        Public Property tpAmb As Byte
            Get
                Return Me._tpAmb
            End Get
            Set(value As Byte)

                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        Public Property procEmi As Byte
            Get
                Return Me._procEmi
            End Get
            Set(value As Byte)

                Me._procEmi = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property procEmiSpecified As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' verProc is free text; its length and content are whatever the caller supplies.
        ''' </summary>
        Public Property verProc As String
            Get
                Return Me._verProc
            End Get
            Set(value As String)
                Me._verProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verProcSpecified As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property

    End Class

End Namespace
