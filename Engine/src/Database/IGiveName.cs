using System;
using System.Data.Common;

namespace Engine.Database
  {
  // a simple plugin interface to create table names
  public interface IGiveName
    {
    /// <summary>
    /// Returns the name to use, which may differ from the suggestion.
    /// </summary>
    String Name(String suggestion);
    void   Done();
    }
  }
