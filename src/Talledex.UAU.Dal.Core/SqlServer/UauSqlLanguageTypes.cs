/*
 * Enumeration of language names whose explicit values run consecutively from 0 to 32, one per
 * member, so casting an int outside that range gives a value with no named member. British_English
 * and Brazilian are separate members from English and Portuguese.
 */
namespace Talledex.UAU.Dal.Core.SqlServer
{
    public enum UauSqlLanguageTypes
    {
        English = 0,
        German = 1,
        French = 2,
        Japanese = 3,
        Danish = 4,
        Spanish = 5,
        Italian = 6,
        Dutch = 7,
        Norwegian = 8,
        Portuguese = 9,
        Finnish = 10,
        Swedish = 11,
        Czech = 12,
        Hungarian = 13,
        Polish = 14,
        Romanian = 15,
        Croatian = 16,
        Slovak = 17,
        Slovenian = 18,
        Greek = 19,
        Bulgarian = 20,
        Russian = 21,
        Turkish = 22,
        British_English = 23,
        Estonian = 24,
        Latvian = 25,
        Lithuanian = 26,
        Brazilian = 27,
        Traditional_Chinese = 28,
        Korean = 29,
        Simplified_Chinese = 30,
        Arabic = 31,
        Thai = 32
    }
}
