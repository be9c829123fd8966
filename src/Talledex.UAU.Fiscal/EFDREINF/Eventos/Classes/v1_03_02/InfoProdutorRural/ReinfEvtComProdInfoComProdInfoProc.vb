' Holds one process record (tpProc, nrProc, codSusp and three amount fields) as a plain data
' object that XmlSerializer turns into XML and back. Each value has a matching Boolean flag named
' after it plus "Specified". The flag is hidden from the XML, but XmlSerializer reads it by name.
' A value is written only while its flag is True, and reading a document sets the flag for each
' element found. Callers must therefore assign both the value and its flag, or the value is
' silently left out.
Namespace EFDREINF.Eventos.Classes.v1_03_02.InfoProdutorRural
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategoryAttribute("code"), System.SerializableAttribute()>
  Public Class ReinfEvtComProdInfoComProdInfoProc

    ''' <summary>
    ''' Because this is a Byte, XmlSerializer writes it as xs:unsignedByte, and only 0 to 255 can be
    ''' stored.
    ''' </summary>
    Private _tpProc As Byte
    Private _tpProcSpecified As Boolean

    Private _nrProc As String
    Private _nrProcSpecified As Boolean

    ''' <summary>
    ''' ULong is written as xs:unsignedLong; if codSuspSpecified is set without assigning a value,
    ''' the default 0 is written as "0".
    ''' </summary>
    Private _codSusp As ULong
    Private _codSuspSpecified As Boolean

    ''' <summary>
    ''' The three amounts are kept as strings and written exactly as assigned. The caller therefore
    ''' chooses the number format, such as the decimal separator and the number of digits.
    ''' </summary>
    Private _vlrCPSusp As String
    Private _vlrCPSuspSpecified As Boolean

    Private _vlrRatSusp As String
    Private _vlrRatSuspSpecified As Boolean

    Private _vlrSenarSusp As String
    Private _vlrSenarSuspSpecified As Boolean

    ''' <summary>
    ''' Every flag starts False, so a new instance serializes as an empty element until each field
    ''' is opted in.
    ''' </summary>
    Public Sub New()
      Me.tpProcSpecified = False
      Me.nrProcSpecified = False
      Me.codSuspSpecified = False
      Me.vlrCPSuspSpecified = False
      Me.vlrRatSuspSpecified = False
      Me.vlrSenarSuspSpecified = False
    End Sub

    Public Property tpProc As Byte
      Get
        Return Me._tpProc
      End Get
      Set(value As Byte)
        Me._tpProc = value
      End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML, while XmlSerializer still uses it to decide
    ''' whether tpProc is emitted.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpProcSpecified As Boolean
      Get
        Return Me._tpProcSpecified
      End Get
      Set(value As Boolean)
        Me._tpProcSpecified = value
      End Set
    End Property

    Public Property nrProc As String
      Get
        Return Me._nrProc
      End Get
      Set(value As String)
        Me._nrProc = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nrProcSpecified As Boolean
      Get
        Return Me._nrProcSpecified
      End Get
      Set(value As Boolean)
        Me._nrProcSpecified = value
      End Set
    End Property

    Public Property codSusp As ULong
      Get
        Return Me._codSusp
      End Get
      Set(value As ULong)
        Me._codSusp = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property codSuspSpecified As Boolean
      Get
        Return Me._codSuspSpecified
      End Get
      Set(value As Boolean)
        Me._codSuspSpecified = value
      End Set
    End Property

    Public Property vlrCPSusp As String
      Get
        Return Me._vlrCPSusp
      End Get
      Set(value As String)
        Me._vlrCPSusp = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vlrCPSuspSpecified As Boolean
      Get
        Return Me._vlrCPSuspSpecified
      End Get
      Set(value As Boolean)
        Me._vlrCPSuspSpecified = value
      End Set
    End Property

    Public Property vlrRatSusp As String
      Get
        Return Me._vlrRatSusp
      End Get
      Set(value As String)
        Me._vlrRatSusp = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vlrRatSuspSpecified As Boolean
      Get
        Return Me._vlrRatSuspSpecified
      End Get
      Set(value As Boolean)
        Me._vlrRatSuspSpecified = value
      End Set
    End Property

    Public Property vlrSenarSusp As String
      Get
        Return Me._vlrSenarSusp
      End Get
      Set(value As String)
        Me._vlrSenarSusp = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vlrSenarSuspSpecified As Boolean
      Get
        Return Me._vlrSenarSuspSpecified
      End Get
      Set(value As Boolean)
        Me._vlrSenarSuspSpecified = value
      End Set
    End Property

  End Class

End Namespace
