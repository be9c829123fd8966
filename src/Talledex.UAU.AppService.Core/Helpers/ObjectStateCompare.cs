/*
 * Returns the name and new value of each public, non-indexed property that has a same-named
 * property on the other object and whose value differs. The two objects may be of different types,
 * because properties are paired only by name.
 */
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.AppService.Core.Helpers
{
  public static class ObjectStateCompare
  {
    public static IReadOnlyDictionary<string, object> Compare<T, R>(T newState, R oldState)
    {
      // A null old value with a null new value is no change. A null old value with a non-null new
      // value counts. A non-null old value with a null new value also counts, since Equals(null)
      // is false.
      return (from change in newState.GetType()
                                     .GetProperties()
                                     .Where(p => p.GetIndexParameters().Length == 0)
              from property in oldState.GetType()
                                       .GetProperties()
                                       .Where(e => e.GetIndexParameters().Length == 0
                                        && e.Name == change.Name)
              let oldValue = property.GetValue(oldState)
              let newValue = change.GetValue(newState)
              where
              oldValue?.Equals(newValue) == false
              || oldValue == null && newValue != null
              select new
              {
                property = change.Name,
                newValue
              }).ToDictionary(x => x.property, x => x.newValue);
    }
  }
}
