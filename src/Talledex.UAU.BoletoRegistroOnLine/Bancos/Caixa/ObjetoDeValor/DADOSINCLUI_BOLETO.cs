/*
 * Carries the boleto data a Caixa inclusion returns, shaped for XmlSerializer: as an anonymous XML
 * type it maps to an element nested inside its parent, and each property reads or writes a child
 * element of the same name.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa.ObjetoDeValor
{
  [System.Serializable()]
  [System.ComponentModel.DesignerCategoryAttribute("code")]
  [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
  public class DADOSINCLUI_BOLETO
  {
    private string cODIGO_BARRASField;
    private string lINHA_DIGITAVELField;
    private ulong nOSSO_NUMEROField;
    private string uRLField;
    private string qRCODEField;

    /// <summary>
    /// Stored as a string but serialized as xs:integer, so the text keeps leading zeros that a
    /// numeric field would drop.
    /// </summary>
    [System.Xml.Serialization.XmlElementAttribute(DataType="integer")]
    public string CODIGO_BARRAS
    {
      get
      {
        return this.cODIGO_BARRASField;
      }
      set
      {
        this.cODIGO_BARRASField = value;
      }
    }

    [System.Xml.Serialization.XmlElementAttribute(DataType="integer")]
    public string LINHA_DIGITAVEL
    {
      get
      {
        return this.lINHA_DIGITAVELField;
      }
      set
      {
        this.lINHA_DIGITAVELField = value;
      }
    }

    /// <summary>
    /// A ulong, unlike the two codes above, so any leading zeros are gone once the value is parsed.
    /// </summary>
    public ulong NOSSO_NUMERO
    {
      get
      {
        return this.nOSSO_NUMEROField;
      }
      set
      {
        this.nOSSO_NUMEROField = value;
      }
    }

    public string URL
    {
      get
      {
        return this.uRLField;
      }
      set
      {
        this.uRLField = value;
      }
    }

    public string QRCODE
    {
      get
      {
        return this.qRCODEField;
      }
      set
      {
        this.qRCODEField = value;
      }
    }
  }
}
