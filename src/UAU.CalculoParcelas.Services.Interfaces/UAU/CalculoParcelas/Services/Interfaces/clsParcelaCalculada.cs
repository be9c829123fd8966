/*
 * Holds every figure of one calculated installment as a data contract that can cross a service
 * boundary: amounts, rates, dates, identifiers, text settings and a CalculoParcelasDetalhado with
 * the detailed steps. Each property reads and writes one private field, and each double setter
 * first passes the value through its current-culture text and back. Only members marked DataMember
 * are serialized, so the detailed steps and VcpfStatus stay in the process that set them. The
 * class implements the Dto interface by its full name, and it also implements IDataBase, whose
 * GetType member it implements explicitly.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace UAU.CalculoParcelas.Services.Interfaces
{
    /// <summary>
    /// DataContractSerializer runs no constructor or field initializer when it rebuilds an
    /// instance, so after deserialization every field holds either the received value or its type's
    /// default. Members have no Order, so they are written in alphabetical order of name and
    /// declaration order has no effect on the wire.
    /// </summary>
    [System.Runtime.Serialization.DataContract]
    public class clsParcelaCalculada : Talledex.UAU.Dal.Interfaces.Dto.IParcelaCalculada, IDataBase
    {
        /// <summary>
        /// The constructor assigns nothing, so value-type fields start at their defaults:
        /// DateTime.MinValue, 0 or false.
        /// </summary>
        private DateTime m_dtmDataCalculo;
        private DateTime m_dtmDataVisao;
        private DateTime m_DataReajuste;
        /// <summary>
        /// Backs the property Data_prc; no property carries this field's own name.
        /// </summary>
        private DateTime m_DataPror_Prc;
        /// <summary>
        /// Nullable and null at the start, so NumPcb_prc is the only numeric member that can carry
        /// no number.
        /// </summary>
        private Int32? m_NumPcb_prc;
        /// <summary>
        /// Int32 and int name the same type, so the fields declared either way behave alike.
        /// </summary>
        private Int32 m_lngEmpresa;
        private bool m_blnIndiceData;
        private Int32 m_lngNumParcela;
        private int m_lngNumParcelaGeral;
        private Int32 m_lngNumVenda;
        private bool m_blnPeriodoAniversContr;
        /// <summary>
        /// The text settings pass through their properties unchanged, without trimming or checks,
        /// and start as null.
        /// </summary>
        private string m_CapJuros_Prc;
        private string m_CapCorrecao_Prc;
        private string m_Cap_prc;
        private string m_CapMulta_Prc;
        private string m_CapJurosAtr_Prc;
        private string m_CapCorrecaoAtr_Prc;
        private string m_CapDescontoAntec_Prc;
        private string m_CapTaxaBol_prc;
        private string m_CapDescontoCusta_prc;
        private string m_CapAcrescimo_Prc;
        private string m_CapDesconto_Prc;
        private string m_CapRepasse_Prc;
        private string m_CapDescontoCondicional_prc;
        /// <summary>
        /// These fields are private and written only by the double setters, so each one holds a
        /// value that has already made the text round trip.
        /// </summary>
        private double m_dblValCorrecao;
        private double m_dblValCorrecaoAtr;
        private double m_dblValCorrecaoEmb;
        private double m_dblValCorrecaoNObrig;
        private double m_dblValDescAdiantamento;
        private double m_dblValDescImposto;
        private double m_dblValDescontoCusta;
        private double m_dblValIndice;
        private double m_dblValJuroAtraso;
        private double m_dblValJurosAtrResiduo;
        private double m_dblValJurosParcela;
        private double m_dblValJurosReal;
        private double m_dblValMulta;
        private double m_dblValMultaResiduo;
        /// <summary>
        /// Backs dblValorParcela; the field and property names differ.
        /// </summary>
        private double m_dblValParcela;
        private double m_dblValPrincParcela;
        private double m_dblValPrincReal;
        private double m_dblValResiduo;
        private double m_dblValTaxaBoleto;
        private double m_dblValTxCorrecao;
        private double m_dblValTxCorrecaoAtr;
        private double m_dblValTxCorrecaoEmb;
        private double m_dblValTxCorrecaoNObrig;
        private double m_dblValTxJuroAtra;
        private double m_dblValTxJuros;
        private double m_dblValTxMulta;
        private double m_dblDistDescAntecipAVP;
        /// <summary>
        /// Held by reference: the getter hands out this same instance, so rows a caller adds
        /// through it change this installment's detail.
        /// </summary>
        private CalculoParcelasDetalhado m_vetCalculoDetalhado;
        private string m_VcpfStatus;
        /// <summary>
        /// DataMember without a Name uses the property name, so renaming a property changes the
        /// member name on the wire, and peers expecting the old name no longer receive that value.
        /// </summary>
        [System.Runtime.Serialization.DataMember]
        public DateTime dtmDataCalculo
        {
            get
            {
                return m_dtmDataCalculo;
            }

            set
            {
                m_dtmDataCalculo = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public DateTime dtmDataVisao
        {
            get
            {
                return m_dtmDataVisao;
            }

            set
            {
                m_dtmDataVisao = value;
            }
        }

        /// <summary>
        /// The serialized member takes the property's name, Data_prc, and not the name of its
        /// backing field.
        /// </summary>
        [System.Runtime.Serialization.DataMember]
        public DateTime Data_prc
        {
            get
            {
                return m_DataPror_Prc;
            }

            set
            {
                m_DataPror_Prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public DateTime DataReajuste
        {
            get
            {
                return m_DataReajuste;
            }

            set
            {
                m_DataReajuste = value;
            }
        }

        /// <summary>
        /// DataContractSerializer writes a null here as nil and reads it back as null.
        /// </summary>
        [System.Runtime.Serialization.DataMember]
        public Int32? NumPcb_prc
        {
            get
            {
                return m_NumPcb_prc;
            }

            set
            {
                m_NumPcb_prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string CapJuros_Prc
        {
            get
            {
                return m_CapJuros_Prc;
            }

            set
            {
                m_CapJuros_Prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string CapCorrecao_Prc
        {
            get
            {
                return m_CapCorrecao_Prc;
            }

            set
            {
                m_CapCorrecao_Prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string Cap_prc
        {
            get
            {
                return m_Cap_prc;
            }

            set
            {
                m_Cap_prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string CapMulta_Prc
        {
            get
            {
                return m_CapMulta_Prc;
            }

            set
            {
                m_CapMulta_Prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string CapJurosAtr_Prc
        {
            get
            {
                return m_CapJurosAtr_Prc;
            }

            set
            {
                m_CapJurosAtr_Prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string CapCorrecaoAtr_Prc
        {
            get
            {
                return m_CapCorrecaoAtr_Prc;
            }

            set
            {
                m_CapCorrecaoAtr_Prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string CapDescontoAntec_Prc
        {
            get
            {
                return m_CapDescontoAntec_Prc;
            }

            set
            {
                m_CapDescontoAntec_Prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string CapTaxaBol_prc
        {
            get
            {
                return m_CapTaxaBol_prc;
            }

            set
            {
                m_CapTaxaBol_prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string CapDescontoCusta_prc
        {
            get
            {
                return m_CapDescontoCusta_prc;
            }

            set
            {
                m_CapDescontoCusta_prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string CapAcrescimo_Prc
        {
            get
            {
                return m_CapAcrescimo_Prc;
            }

            set
            {
                m_CapAcrescimo_Prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string CapDesconto_Prc
        {
            get
            {
                return m_CapDesconto_Prc;
            }

            set
            {
                m_CapDesconto_Prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string CapRepasse_Prc
        {
            get
            {
                return m_CapRepasse_Prc;
            }

            set
            {
                m_CapRepasse_Prc = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string CapDescontoCondicional_prc
        {
            get
            {
                return m_CapDescontoCondicional_prc;
            }

            set
            {
                m_CapDescontoCondicional_prc = value;
            }
        }

        /// <summary>
        /// Declared int even though the prefix is lng, so values outside the int range cannot be
        /// held.
        /// </summary>
        [System.Runtime.Serialization.DataMember]
        public int lngEmpresa
        {
            get
            {
                return m_lngEmpresa;
            }

            set
            {
                m_lngEmpresa = value;
            }
        }

        /// <summary>
        /// IsRequired is left false on every DataMember here, so a payload that lacks a member
        /// deserializes without error and leaves that member at its default.
        /// </summary>
        [System.Runtime.Serialization.DataMember]
        public bool blnIndiceData
        {
            get
            {
                return m_blnIndiceData;
            }

            set
            {
                m_blnIndiceData = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public int lngNumParcela
        {
            get
            {
                return m_lngNumParcela;
            }

            set
            {
                m_lngNumParcela = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public int lngNumParcelaGeral
        {
            get
            {
                return m_lngNumParcelaGeral;
            }

            set
            {
                m_lngNumParcelaGeral = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public int lngNumVenda
        {
            get
            {
                return m_lngNumVenda;
            }

            set
            {
                m_lngNumVenda = value;
            }
        }

        /// <summary>
        /// Backed by m_strObra, whose empty-text initializer sits near the end of the class.
        /// </summary>
        [System.Runtime.Serialization.DataMember]
        public string strObra
        {
            get
            {
                return m_strObra;
            }

            set
            {
                m_strObra = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public bool blnPeriodoAniversContr
        {
            get
            {
                return m_blnPeriodoAniversContr;
            }

            set
            {
                m_blnPeriodoAniversContr = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public string strTipo
        {
            get
            {
                return m_strTipo;
            }

            set
            {
                m_strTipo = value;
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValCorrecao
        {
            get
            {
                return m_dblValCorrecao;
            }

            set
            {
                // The serializer also goes through this setter for a DataMember property, so
                // received values make the same text round trip; reads return the stored field
                // directly.
                m_dblValCorrecao = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValCorrecaoAtr
        {
            get
            {
                return m_dblValCorrecaoAtr;
            }

            set
            {
                m_dblValCorrecaoAtr = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValCorrecaoEmb
        {
            get
            {
                return m_dblValCorrecaoEmb;
            }

            set
            {
                m_dblValCorrecaoEmb = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValCorrecaoNObrig
        {
            get
            {
                return m_dblValCorrecaoNObrig;
            }

            set
            {
                m_dblValCorrecaoNObrig = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValDescAdiantamento
        {
            get
            {
                return m_dblValDescAdiantamento;
            }

            set
            {
                // There is no sign check, so a negative amount is stored as given after the round
                // trip, because the culture's negative sign is parsed back.
                m_dblValDescAdiantamento = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValDescImposto
        {
            get
            {
                return m_dblValDescImposto;
            }

            set
            {
                m_dblValDescImposto = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValDescontoCusta
        {
            get
            {
                return m_dblValDescontoCusta;
            }

            set
            {
                m_dblValDescontoCusta = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValIndice
        {
            get
            {
                return m_dblValIndice;
            }

            set
            {
                // NaN and the infinities survive the round trip, because parsing accepts the
                // culture's symbols for them.
                m_dblValIndice = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValJuroAtraso
        {
            get
            {
                return m_dblValJuroAtraso;
            }

            set
            {
                m_dblValJuroAtraso = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValJurosAtrResiduo
        {
            get
            {
                return m_dblValJurosAtrResiduo;
            }

            set
            {
                m_dblValJurosAtrResiduo = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValJurosParcela
        {
            get
            {
                return m_dblValJurosParcela;
            }

            set
            {
                m_dblValJurosParcela = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValJurosReal
        {
            get
            {
                return m_dblValJurosReal;
            }

            set
            {
                m_dblValJurosReal = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValMulta
        {
            get
            {
                return m_dblValMulta;
            }

            set
            {
                m_dblValMulta = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValMultaResiduo
        {
            get
            {
                return m_dblValMultaResiduo;
            }

            set
            {
                m_dblValMultaResiduo = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValorParcela
        {
            get
            {
                return m_dblValParcela;
            }

            set
            {
                // Writes m_dblValParcela, the field behind dblValorParcela.
                m_dblValParcela = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValPrincParcela
        {
            get
            {
                return m_dblValPrincParcela;
            }

            set
            {
                m_dblValPrincParcela = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValPrincReal
        {
            get
            {
                return m_dblValPrincReal;
            }

            set
            {
                m_dblValPrincReal = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValResiduo
        {
            get
            {
                return m_dblValResiduo;
            }

            set
            {
                // Zero formats as "0" and comes back as 0, so a reader cannot tell an unset amount
                // from a zero one.
                m_dblValResiduo = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValTaxaBoleto
        {
            get
            {
                return m_dblValTaxaBoleto;
            }

            set
            {
                m_dblValTaxaBoleto = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValTxCorrecao
        {
            get
            {
                return m_dblValTxCorrecao;
            }

            set
            {
                m_dblValTxCorrecao = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValTxCorrecaoAtr
        {
            get
            {
                return m_dblValTxCorrecaoAtr;
            }

            set
            {
                m_dblValTxCorrecaoAtr = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValTxCorrecaoEmb
        {
            get
            {
                return m_dblValTxCorrecaoEmb;
            }

            set
            {
                m_dblValTxCorrecaoEmb = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValTxCorrecaoNObrig
        {
            get
            {
                return m_dblValTxCorrecaoNObrig;
            }

            set
            {
                m_dblValTxCorrecaoNObrig = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValTxJuroAtra
        {
            get
            {
                return m_dblValTxJuroAtra;
            }

            set
            {
                m_dblValTxJuroAtra = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValTxJuros
        {
            get
            {
                return m_dblValTxJuros;
            }

            set
            {
                m_dblValTxJuros = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblValTxMulta
        {
            get
            {
                return m_dblValTxMulta;
            }

            set
            {
                m_dblValTxMulta = Convert.ToDouble(Convert.ToString(value));
            }
        }

        [System.Runtime.Serialization.DataMember]
        public double dblDistDescAntecipAVP
        {
            get
            {
                return m_dblDistDescAntecipAVP;
            }

            set
            {
                m_dblDistDescAntecipAVP = Convert.ToDouble(Convert.ToString(value));
            }
        }

        /// <summary>
        /// Has no DataMember, so serialization skips it and a deserialized copy holds null here.
        /// </summary>
        public CalculoParcelasDetalhado vetCalculoDetalhado
        {
            get
            {
                return m_vetCalculoDetalhado;
            }

            set
            {
                // Assigning a new instance does not dispose the one it replaces.
                m_vetCalculoDetalhado = value;
            }
        }

        /// <summary>
        /// Also has no DataMember, so it never leaves the process that set it.
        /// </summary>
        public string VcpfStatus
        {
            get
            {
                return m_VcpfStatus;
            }

            set
            {
                m_VcpfStatus = value;
            }
        }

        /// <summary>
        /// The initializers give strObra and strTipo empty text after the constructor, unlike the
        /// other strings, which start as null; deserialization skips these initializers and takes
        /// whatever value was sent.
        /// </summary>
        private string m_strObra = "";
        private string m_strTipo = "";
        /// <summary>
        /// Assigns nothing itself; only the two string initializers above run, so every other
        /// member starts at its default.
        /// </summary>
        public clsParcelaCalculada()
        {
        }

        /// <summary>
        /// This explicit implementation is reachable only through an IDataBase reference. Inside
        /// it, GetType() binds to object.GetType, so it returns the runtime type and does not call
        /// itself.
        /// </summary>
        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}
