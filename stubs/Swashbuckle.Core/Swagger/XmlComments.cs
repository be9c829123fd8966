// Stands in for Swashbuckle.Core: reads the compiler's XML documentation files for summaries.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Xml.Linq;

namespace Swashbuckle.Swagger
{
    internal sealed class XmlComments
    {
        private readonly Dictionary<string, XElement> members = new Dictionary<string, XElement>(StringComparer.Ordinal);

        internal XmlComments(IEnumerable<string> paths)
        {
            foreach (var path in paths)
            {
                var found = Locate(path);
                if (found == null) continue;
                try
                {
                    foreach (var member in XDocument.Load(found).Descendants("member"))
                    {
                        var name = (string)member.Attribute("name");
                        if (name != null && !members.ContainsKey(name)) members.Add(name, member);
                    }
                }
                catch (Exception)
                {
                    // A file that is no XML documentation adds nothing.
                }
            }
        }

        /// <summary>The file as named, else with '/' for '\', else the one in its folder whose name differs only in case.</summary>
        private static string Locate(string path)
        {
            if (string.IsNullOrEmpty(path)) return null;
            if (File.Exists(path)) return path;
            path = path.Replace('\\', Path.DirectorySeparatorChar).Replace(Path.DirectorySeparatorChar.ToString() + Path.DirectorySeparatorChar, Path.DirectorySeparatorChar.ToString());
            if (File.Exists(path)) return path;
            var folder = Path.GetDirectoryName(path);
            if (string.IsNullOrEmpty(folder) || !Directory.Exists(folder)) return null;
            return Directory.GetFiles(folder).FirstOrDefault(f => string.Equals(Path.GetFileName(f), Path.GetFileName(path), StringComparison.OrdinalIgnoreCase));
        }

        internal string TypeSummary(Type type) => Text(Member("T:" + TypeName(type)), "summary");

        internal string MemberSummary(MemberInfo member)
        {
            if (member == null || member.DeclaringType == null) return null;
            var prefix = member is FieldInfo ? "F:" : "P:";
            return Text(Member(prefix + TypeName(member.DeclaringType) + "." + member.Name), "summary");
        }

        internal string MethodSummary(MethodInfo method) => Text(Member(MethodName(method)), "summary");
        internal string MethodRemarks(MethodInfo method) => Text(Member(MethodName(method)), "remarks");

        internal string ParameterText(MethodInfo method, string parameter)
        {
            var member = Member(MethodName(method));
            var element = member?.Elements("param").FirstOrDefault(p => string.Equals((string)p.Attribute("name"), parameter, StringComparison.OrdinalIgnoreCase));
            return Clean(element);
        }

        private XElement Member(string name)
        {
            XElement member;
            return name != null && members.TryGetValue(name, out member) ? member : null;
        }

        private static string Text(XElement member, string element) => Clean(member?.Element(element));

        private static string Clean(XElement element)
        {
            if (element == null) return null;
            foreach (var see in element.Descendants().Where(e => e.Name == "see" || e.Name == "seealso" || e.Name == "paramref" || e.Name == "typeparamref").ToList())
            {
                var reference = (string)see.Attribute("cref") ?? (string)see.Attribute("name") ?? (string)see.Attribute("langword") ?? "";
                see.ReplaceWith(new XText(reference.Substring(reference.IndexOf(':') + 1).Split('.').Last()));
            }
            var text = Regex.Replace(element.Value, @"[ \t]*\r?\n[ \t]*", "\n").Trim();
            return text.Length == 0 ? null : text;
        }

        private static string MethodName(MethodInfo method)
        {
            if (method == null || method.DeclaringType == null) return null;
            var name = "M:" + TypeName(method.DeclaringType) + "." + method.Name;
            if (method.IsGenericMethod) name += "``" + method.GetGenericArguments().Length;
            var parameters = method.GetParameters();
            if (parameters.Length > 0) name += "(" + string.Join(",", parameters.Select(p => ParameterTypeName(p.ParameterType))) + ")";
            return name;
        }

        private static string TypeName(Type type) => (type.FullName ?? type.Name).Replace('+', '.');

        private static string ParameterTypeName(Type type)
        {
            if (type.IsByRef) return ParameterTypeName(type.GetElementType()) + "@";
            if (type.IsArray) return ParameterTypeName(type.GetElementType()) + "[" + new string(',', type.GetArrayRank() - 1) + "]";
            if (type.IsGenericParameter) return (type.DeclaringMethod != null ? "``" : "`") + type.GenericParameterPosition;
            if (type.IsGenericType)
            {
                var definition = type.GetGenericTypeDefinition();
                var name = TypeName(definition);
                name = name.Substring(0, name.IndexOf('`'));
                return name + "{" + string.Join(",", type.GetGenericArguments().Select(ParameterTypeName)) + "}";
            }
            return TypeName(type);
        }
    }
}
