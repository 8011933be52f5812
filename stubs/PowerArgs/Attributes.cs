// Small working replacement for PowerArgs (served only for net6.0): the attributes that describe the command line.
// Only the attributes BelvaVel's LorvimexArgs uses; Args.cs reads them.
using System;
using System.IO;
using System.Text.RegularExpressions;

namespace PowerArgs
{
    public enum ArgExceptionPolicy
    {
        DontHandleExceptions,
        /// <summary>An ArgException is caught: its message and the usage are printed, nothing is invoked.</summary>
        StandardExceptionHandling
    }

    [AttributeUsage(AttributeTargets.Class)]
    public class ArgExceptionBehavior : Attribute
    {
        public ArgExceptionBehavior(ArgExceptionPolicy policy = ArgExceptionPolicy.StandardExceptionHandling) { Policy = policy; }
        public ArgExceptionPolicy Policy { get; }
    }

    [AttributeUsage(AttributeTargets.Class, AllowMultiple = true)]
    public class ArgExample : Attribute
    {
        public ArgExample(string example, string description) { Example = example; Description = description; }
        public string Example { get; }
        public string Description { get; }
        public string Title { get; set; }
    }

    /// <summary>Tab completion and the REPL need an interactive console; this replacement keeps the settings only.</summary>
    [AttributeUsage(AttributeTargets.Class)]
    public class TabCompletion : Attribute
    {
        public TabCompletion(string indicator = "") { Indicator = indicator; }
        public string Indicator { get; }
        public int HistoryToSave { get; set; }
        public bool REPL { get; set; }
    }

    /// <summary>On a bool property: when the option is given, the usage is printed and no action runs.</summary>
    [AttributeUsage(AttributeTargets.Property)]
    public class HelpHook : Attribute { }

    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Method, AllowMultiple = true)]
    public class ArgShortcut : Attribute
    {
        public ArgShortcut(string shortcut) { Shortcut = shortcut; }
        public string Shortcut { get; }
    }

    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Method | AttributeTargets.Class)]
    public class ArgDescription : Attribute
    {
        public ArgDescription(string description) { Description = description; }
        public string Description { get; }
    }

    [AttributeUsage(AttributeTargets.Property)]
    public class ArgDefaultValue : Attribute
    {
        public ArgDefaultValue(object value) { Value = value; }
        public object Value { get; }
    }

    [AttributeUsage(AttributeTargets.Property)]
    public class ArgPosition : Attribute
    {
        public ArgPosition(int position) { Position = position; }
        public int Position { get; }
    }

    [AttributeUsage(AttributeTargets.Method)]
    public class ArgActionMethod : Attribute { }

    /// <summary>On a static method (string key, string value) returning T: turns a command-line value into a T.</summary>
    [AttributeUsage(AttributeTargets.Method)]
    public class ArgReviver : Attribute { }

    /// <summary>Checks a given value before it is set.</summary>
    public abstract class ArgValidator : Attribute
    {
        public abstract void Validate(string name, string value);
    }

    [AttributeUsage(AttributeTargets.Property)]
    public class ArgExistingFile : ArgValidator
    {
        public override void Validate(string name, string value)
        {
            if (!File.Exists(value)) throw new ValidationArgException($"File not found - {value}");
        }
    }

    /// <summary>The whole value must match the expression.</summary>
    [AttributeUsage(AttributeTargets.Property)]
    public class ArgRegex : ArgValidator
    {
        public ArgRegex(string regex, string errorMessage = "Invalid argument") { Regex = regex; ErrorMessage = errorMessage; }
        public string Regex { get; }
        public string ErrorMessage { get; }

        public override void Validate(string name, string value)
        {
            if (!System.Text.RegularExpressions.Regex.IsMatch(value, "^(?:" + Regex + ")$"))
                throw new ValidationArgException($"{ErrorMessage}: {value}");
        }
    }

    public class ArgException : Exception
    {
        public ArgException(string message, Exception inner = null) : base(message, inner) { }
    }

    public class MissingArgException : ArgException
    {
        public MissingArgException(string message) : base(message) { }
    }

    public class UnexpectedArgException : ArgException
    {
        public UnexpectedArgException(string message) : base(message) { }
    }

    public class ValidationArgException : ArgException
    {
        public ValidationArgException(string message, Exception inner = null) : base(message, inner) { }
    }
}
