/*
 * Holds a single string, jsonToken, whose DataMember name is the same as the property name.
 */
using System;
using System.Runtime.Serialization;

namespace UAU.Recebimentos.AnaliseCarteira.Models
{
    public class ResponseTokenDataLake
    {
        [DataMember(Name = "jsonToken", EmitDefaultValue = false)]
        public String jsonToken { get; set; }
    }
}
