/*
 * Builds a fixed, read-only list of a type's public instance properties and fields, each wrapped
 * in a Member and sorted by name. The list can be indexed, counted, enumerated and searched. Every
 * mutating member of IList and ICollection throws NotSupportedException, and IsReadOnly reports
 * true.
 */
namespace Talledex.UAU.Dal.Core.SqlServer.Commands
{
    using Talledex.UAU.Helpers.Extensoes;
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Linq;
    using System.Reflection;

    public sealed class MemberSet : IEnumerable<Member>, IList<Member>
    {
        /// <summary>
        /// Filled once in the constructor and never replaced or changed afterwards.
        /// </summary>
        private Member[] members;

        internal MemberSet(Type type)
        {
            // Properties come first in the concatenation, and because OrderBy is stable, entries
            // with equal names keep that order. Sorting uses the default string comparer.
            members = type.GetTypeAndInterfaceProperties(BindingFlags.Public | BindingFlags.Instance).Cast<MemberInfo>().Concat(
                type.GetFields(BindingFlags.Public | BindingFlags.Instance).Cast<MemberInfo>())
                .OrderBy(x => x.Name)
                .Select(member => new Member(member)).ToArray();
        }

        public IEnumerator<Member> GetEnumerator()
        {
            foreach (var member in members) yield return member;
        }

        public Member this[int index]
        {
            // An index outside 0 to Count-1 throws from the underlying array.
            get { return members[index]; }
        }

        public int Count
        {
            get { return members.Length; }
        }

        Member IList<Member>.this[int index]
        {
            get { return members[index]; }
            // Assignment through the interface is refused, which keeps the set read-only.
            set { throw new NotSupportedException(); }
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        bool ICollection<Member>.Remove(Member item)
        {
            throw new NotSupportedException();
        }

        void ICollection<Member>.Add(Member item)
        {
            throw new NotSupportedException();
        }

        void ICollection<Member>.Clear()
        {
            throw new NotSupportedException();
        }

        void IList<Member>.RemoveAt(int index)
        {
            throw new NotSupportedException();
        }

        void IList<Member>.Insert(int index, Member item)
        {
            throw new NotSupportedException();
        }

        bool ICollection<Member>.Contains(Member item)
        {
            // Member does not override Equals, so this matches by reference. A Member taken from a
            // different MemberSet built for the same type is therefore not found.
            return members.Contains(item);
        }

        void ICollection<Member>.CopyTo(Member[] array, int arrayIndex)
        {
            members.CopyTo(array, arrayIndex);
        }

        bool ICollection<Member>.IsReadOnly
        {
            get { return true; }
        }

        int IList<Member>.IndexOf(Member member)
        {
            // Uses the same reference match as Contains and returns -1 when the member is absent.
            return Array.IndexOf(members, member);
        }
    }
}
