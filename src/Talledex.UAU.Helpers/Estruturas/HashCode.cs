/*
 * Builds hash codes by chaining: start from Start (17), call Hash once per field, then convert
 * implicitly to int. Hash returns a new value and leaves this one unchanged, so its result must be
 * reassigned.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Helpers.Estruturas
{
    public readonly struct HashCode
    {
        private readonly int _value;

        public HashCode(int value)
        {
            _value = value;
        }

        public static HashCode Start { get; } = new HashCode(17);

        public static implicit operator int(HashCode hash)
        {
            return hash._value;
        }

        public HashCode Hash<T>(T obj)
        {
            var hashedValue = EqualityComparer<T>.Default.GetHashCode(obj);

            // Each step is value*31 plus the field's hash: Start.Hash(2) gives 17*31+2 = 529. A
            // null field hashes as 0 with the default comparer.
            return new HashCode((_value * 31) + hashedValue);
        }

        public override int GetHashCode()
        {
            return _value;
        }
    }
}
