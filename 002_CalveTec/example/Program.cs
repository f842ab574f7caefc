using System;

namespace CalveTec.Example
{
  /// <summary>
  /// Prints the sign-up form query for the name and e-mail given on the command line.
  /// </summary>
  class Program
  {
    static void Main(string[] args)
    {
      Settings settings = new Settings();
      settings.name = args.Length > 0 ? args[0] : "Jane Doe";
      settings.email = args.Length > 1 ? args[1] : "jane@example.com";
      Console.WriteLine(settings.aweberParameters());
    }
  }
}
