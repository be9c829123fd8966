/*
 * Provides two helper types for LGPD data. EstruturaInfo holds one field name, its value and a
 * dictionary of key columns, and it can be serialized by turning that dictionary into
 * Base64-encoded JSON. PesHashInfoLgpd extends the PesHashInfo record with an attached
 * EstruturaInfo in Descriptografado. It copies the base columns in and out, taking CodPes_PHash
 * and NumPpt_PHash only when those columns are not null.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Json;

using Talledex.UAU.DAL;
using Talledex.UAU.Helpers;
using Talledex.UAU.Repositorio;
using Talledex.UAU.Seguranca.LGPD.MapaLayouts.Interfaces;

namespace Talledex.UAU.Seguranca.LGPD.Estrutura
{
    [Serializable()]
    class EstruturaInfo : ISerializable
    {
        public EstruturaInfo()
        {
            Chaves = new Dictionary<string, object>();
        }
        /// <summary>
        /// Serialization constructor: reads the three entries written by GetObjectData and rebuilds
        /// Chaves from its Base64 text; the parameterless constructor does not run here.
        /// </summary>
        public EstruturaInfo(SerializationInfo info, StreamingContext context)
        {
            Field = (string)info.GetValue("Field", typeof(string));
            Valor = (object)info.GetValue("Valor", typeof(object));
            Chaves = DeSerializarDicionario((string)info.GetValue("Chaves", typeof(string)));
        }

        public Dictionary<String, Object> Chaves { get; set; }
        /// <summary>
        /// Concatenates the ToString results of the key values in the dictionary's enumeration
        /// order with no separator, so values 12 and 3 give "123". An empty dictionary gives an
        /// empty string, and a null value throws NullReferenceException.
        /// </summary>
        public String PrimaryKey
        {
            get
            {
                string PK = string.Empty;
                foreach (string key in Chaves.Keys)
                {
                    PK += Chaves[key].ToString();
                }
                return PK;
            }
        }

#region "Campos fixos da estrutura"
        public string Field { get; set; }
        public object Valor { get; set; }

#endregion

#region "Métodos Auxiliares para Serialização dos dados da Classe"
        public void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            info.AddValue("Field", Field);
            info.AddValue("Valor", Valor);
            info.AddValue("Chaves", SerializarDicionario(Chaves));
        }

        /// <summary>
        /// Adds the key or replaces its value, so a repeated column name never throws.
        /// </summary>
        public void KeyAdd(string campo, object valor)
        {
            if (Chaves.ContainsKey(campo))
            {
                Chaves[campo] = valor;
            }
            else
            {
                Chaves.Add(campo, valor);
            }
        }

        /// <summary>
        /// Writes the dictionary as JSON into memory and returns the bytes as Base64, which lets
        /// the whole dictionary travel as one string entry; DeSerializarDicionario below reverses
        /// both steps.
        /// </summary>
        private string SerializarDicionario(Dictionary<string, object> value)
        {
            DataContractJsonSerializer js = new DataContractJsonSerializer(typeof(Dictionary<string, object>));
            using (MemoryStream ms = new MemoryStream())
            {
                js.WriteObject(ms, value);
                return Convert.ToBase64String(ms.ToArray());
            }
        }

        private Dictionary<string, object> DeSerializarDicionario(string value)
        {
            var str = Convert.FromBase64String(value);
            DataContractJsonSerializer js = new DataContractJsonSerializer(typeof(Dictionary<string, object>));
            using (MemoryStream ms = new MemoryStream(str))
            {
                return (Dictionary<string, object>)js.ReadObject(ms);
            }
        }
#endregion


    }

    class PesHashInfoLgpd : PesHashInfo
    {
        public PesHashInfoLgpd(EstruturaInfo estrutura)
        {
            Descriptografado = estrutura;
        }

        public PesHashInfoLgpd(EstruturaInfo estrutura, PesHashInfo hashInfo)
        {
            CarregarBase(hashInfo);
            Descriptografado = estrutura;
        }

        /// <summary>
        /// Copies the base columns from an existing record; the two nullable keys are copied only
        /// when set, so a null column stays unassigned here as well.
        /// </summary>
        private void CarregarBase(PesHashInfo hashInfo)
        {
            this.Campo_PHash = hashInfo.Campo_PHash;
            if (!hashInfo.IsColumnNull("CodPes_PHash"))
            {
                this.CodPes_PHash = hashInfo.CodPes_PHash;
            }
            if (!hashInfo.IsColumnNull("NumPpt_PHash"))
            {
                this.NumPpt_PHash = hashInfo.NumPpt_PHash;
            }
            this.Cod_PHash = hashInfo.Cod_PHash;
            this.DtCad_PHash = hashInfo.DtCad_PHash;
            this.TabOrigem_PHash = hashInfo.TabOrigem_PHash;
            this.UsrCad_PHash = hashInfo.UsrCad_PHash;
            this.Valor_PHash = hashInfo.Valor_PHash;
        }

        public EstruturaInfo Descriptografado { get; set; }

        /// <summary>
        /// Builds a fresh PesHashInfo with the same columns, leaving the two nullable keys
        /// unassigned when they are null on this object; the attached EstruturaInfo is not carried
        /// over.
        /// </summary>
        public PesHashInfo GetInfoBase()
        {
            var info = new PesHashInfo();
            info.Cod_PHash = this.Cod_PHash;
            info.TabOrigem_PHash = this.TabOrigem_PHash;
            info.Campo_PHash = this.Campo_PHash;
            info.Valor_PHash = this.Valor_PHash;
            info.UsrCad_PHash = this.UsrCad_PHash;
            info.DtCad_PHash = this.DtCad_PHash;

            if (!IsColumnNull("CodPes_PHash"))
            {
                info.CodPes_PHash = this.CodPes_PHash;
            }

            if (!IsColumnNull("NumPpt_PHash"))
            {
                info.NumPpt_PHash = this.NumPpt_PHash;
            }


            return info;
        }
    }
}
