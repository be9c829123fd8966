' Maps the XML of one series block, with its name, code, periodicity, unit, a date split into day,
' month and year, and a value, for XmlSerializer to read or write. respostaSERIE holds one
' respostaSERIEDATA under DATA, and respostaWS carries respostaSERIE as its SERIE child. The Order
' values fix the element sequence for both reading and writing. Once any element of a type has an
' Order, XmlSerializer requires one on every element of that type.
Namespace BancoCentral.Xml
#Region "JURUERI-Juros de Juros"

    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Class respostaSERIE

        Private nOMEField As String

        ''' <summary>
        ''' Parsed as Short, so a CODIGO holding a number outside -32768 to 32767, or text that is
        ''' not an integer, makes deserialization throw rather than truncate.
        ''' </summary>
        Private cODIGOField As Short

        Private pERIODICIDADEField As String

        Private uNIDADEField As String

        Private dATAField As respostaSERIEDATA

        ''' <summary>
        ''' Kept as the raw element text with no numeric parsing, so whatever decimal separator or
        ''' blank value arrives is passed on unchanged to whoever reads this property.
        ''' </summary>
        Private vALORField As String

        Public Sub New()
            MyBase.New()
            ' Created up front so DATA is never Nothing after construction. When a response has no
            ' DATA element, the reader still finds an instance whose DIA, MES and ANO are all 0,
            ' and serializing writes that zeroed date.
            Me.dATAField = New respostaSERIEDATA()
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property NOME() As String
            Get
                Return Me.nOMEField
            End Get
            Set
                Me.nOMEField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property CODIGO() As Short
            Get
                Return Me.cODIGOField
            End Get
            Set
                Me.cODIGOField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property PERIODICIDADE() As String
            Get
                Return Me.pERIODICIDADEField
            End Get
            Set
                Me.pERIODICIDADEField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property UNIDADE() As String
            Get
                Return Me.uNIDADEField
            End Get
            Set
                Me.uNIDADEField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property DATA() As respostaSERIEDATA
            Get
                Return Me.dATAField
            End Get
            Set
                Me.dATAField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property VALOR() As String
            Get
                Return Me.vALORField
            End Get
            Set
                Me.vALORField = value
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Public Class respostaSERIEDATA

        ''' <summary>
        ''' DIA and MES are signed bytes, so only -128 to 127 is accepted. Day 31 and month 12 fit,
        ''' but a value such as 200 makes the read fail.
        ''' </summary>
        Private dIAField As SByte

        Private mESField As SByte

        Private aNOField As Short

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property DIA() As SByte
            Get
                Return Me.dIAField
            End Get
            Set
                Me.dIAField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property MES() As SByte
            Get
                Return Me.mESField
            End Get
            Set
                Me.mESField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property ANO() As Short
            Get
                Return Me.aNOField
            End Get
            Set
                Me.aNOField = value
            End Set
        End Property
    End Class
#End Region

End Namespace
