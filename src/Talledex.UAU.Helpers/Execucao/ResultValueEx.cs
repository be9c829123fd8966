/*
 * Factory methods: without a value the result starts Undefined, with one it starts Sucesso.
 */
namespace Talledex.UAU.Helpers.Execucao
{
    public static class  ResultValueEx
    {
        public static IResultCreate<T> NewResultValue<T>() => new ResultCreateValue<T>();
        public static IResultCreate<T> NewResultValue<T>(T value) => new ResultCreateValue<T>(value);
    }
}
