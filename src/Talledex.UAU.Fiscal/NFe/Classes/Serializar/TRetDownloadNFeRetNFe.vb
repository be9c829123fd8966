' Maps one retNFe entry of a download response. It holds the key, cStat and xMotivo as text, plus
' the returned document in up to three shapes: raw XML, a group of two byte arrays, or a single
' byte array. No member has a Specified flag, so the serializer writes each element only when its
' value is not Nothing. After reading, callers check which document member is non-null.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace NFe.Classes.Serializar

	<Serializable(), _
	 System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
	 System.Diagnostics.DebuggerStepThrough(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/nfe"), _
	 System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TRetDownloadNFeRetNFe
		Inherits Object
		''' <summary>
		''' chNFe, cStat and xMotivo are kept as text, so comparing cStat with numbers needs a
		''' conversion by the caller.
		''' </summary>
		Private chNFeField As String

		Private cStatField As String

        Private xMotivoField As String

		Private procNFeField As TRetDownloadNFeRetNFeProcNFe

		Private procNFeGrupoZipField As TRetDownloadNFeRetNFeProcNFeGrupoZip

		Private procNFeZipField As Byte()

		Public Property chNFe() As String
			Get
				Return Me.chNFeField
			End Get
			Set(ByVal value As String)
				Me.chNFeField = value
			End Set
		End Property

		Public Property cStat() As String
			Get
				Return Me.cStatField
			End Get
			Set(ByVal value As String)
				Me.cStatField = value
			End Set
        End Property

        Public Property xMotivo() As String
            Get
                Return Me.xMotivoField
            End Get
            Set(ByVal value As String)
                Me.xMotivoField = value
            End Set
        End Property


        ''' <summary>
        ''' Holds the document as an untyped XML node wrapper; see TRetDownloadNFeRetNFeProcNFe.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("procNFe", GetType(TRetDownloadNFeRetNFeProcNFe))> _
        Public Property procNFe() As TRetDownloadNFeRetNFeProcNFe
            Get
                Return Me.procNFeField
            End Get
            Set(ByVal value As TRetDownloadNFeRetNFeProcNFe)
                Me.procNFeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("procNFeGrupoZip", GetType(TRetDownloadNFeRetNFeProcNFeGrupoZip))> _
        Public Property procNFeGrupoZip() As TRetDownloadNFeRetNFeProcNFeGrupoZip
			Get
				Return Me.procNFeGrupoZipField
			End Get
			Set(ByVal value As TRetDownloadNFeRetNFeProcNFeGrupoZip)
				Me.procNFeGrupoZipField = value
			End Set
		End Property

        ''' <summary>
        ''' The serializer decodes the base64 text into bytes on reading and encodes it back on
        ''' writing, so the property holds raw bytes, not base64 text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("procNFeZip", GetType(Byte()), DataType:="base64Binary")> _
        Public Property procNFeZip() As Byte()
            Get
                Return Me.procNFeZipField
            End Get
            Set(ByVal value As Byte())
                Me.procNFeZipField = value
            End Set
        End Property
	End Class

End Namespace
