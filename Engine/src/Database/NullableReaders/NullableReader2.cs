/*
 * Declares a private delegate mapping an int ordinal to a T value.
 */
namespace Engine.Database.NullableReaders
  {
  public static class NullableReader2
  {
    delegate T Conversion<T>(int ordinal);
    }
  }
