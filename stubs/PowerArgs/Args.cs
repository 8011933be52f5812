// Small working replacement for PowerArgs (served only for net6.0): Args.InvokeAction<T> reads the first argument as
// the action (a method marked ArgActionMethod, by name or ArgShortcut), fills the properties of T and of the action's
// argument class from named options (-Name or a shortcut, also with "/", which names a bool first) and ArgPosition values, applies
// ArgDefaultValue, ArgReviver methods, enum names and the validators, then invokes the action. Written from its callers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.ExceptionServices;
using System.Text;

namespace PowerArgs
{
    public class ArgAction<T>
    {
        public T Args { get; set; }
        public MethodInfo ActionMethod { get; set; }
        public object ActionArgs { get; set; }
        public ArgException Exception { get; set; }
        public bool HandledException => Exception != null;
        /// <summary>True when the help option was given: the usage was printed and no action ran.</summary>
        public bool Cancelled { get; set; }
    }

    public static class Args
    {
        public static ArgAction<T> InvokeAction<T>(params string[] args)
        {
            var result = new ArgAction<T>();
            var policy = typeof(T).GetCustomAttribute<ArgExceptionBehavior>()?.Policy ?? ArgExceptionPolicy.DontHandleExceptions;
            try
            {
                Parse(result, args ?? new string[0]);
                if (!result.Cancelled)
                {
                    try
                    {
                        result.ActionMethod.Invoke(result.Args, result.ActionArgs == null ? new object[0] : new[] {result.ActionArgs});
                    }
                    catch (TargetInvocationException ex)
                    {
                        ExceptionDispatchInfo.Capture(ex.InnerException).Throw();
                    }
                }
            }
            catch (ArgException ex) when (policy == ArgExceptionPolicy.StandardExceptionHandling)
            {
                result.Exception = ex;
                var color = Console.ForegroundColor;
                Console.ForegroundColor = ConsoleColor.Red;
                Console.WriteLine(ex.Message);
                Console.ForegroundColor = color;
                Console.WriteLine(ArgUsage.GetUsage<T>());
            }
            return result;
        }

        static bool IsOption(string token) => token.Length > 1 && (token[0] == '-' || token[0] == '/');

        static string Strip(string name) => name.TrimStart('-', '/');

        internal static IEnumerable<string> Names(MemberInfo member) =>
            new[] {member.Name}.Concat(member.GetCustomAttributes<ArgShortcut>().Select(s => Strip(s.Shortcut)));

        static bool Is(MemberInfo member, string name) =>
            Names(member).Any(n => n.Equals(Strip(name), StringComparison.OrdinalIgnoreCase));

        internal static List<PropertyInfo> Options(Type type) =>
            type.GetProperties(BindingFlags.Public | BindingFlags.Instance).Where(p => p.CanWrite).ToList();

        internal static List<MethodInfo> Actions(Type type) =>
            type.GetMethods(BindingFlags.Public | BindingFlags.Instance).Where(m => m.IsDefined(typeof(ArgActionMethod))).ToList();

        internal static bool IsList(Type type) => type.IsArray || (type.IsGenericType && typeof(IList).IsAssignableFrom(type));

        static void Parse<T>(ArgAction<T> result, string[] args)
        {
            result.Args = Activator.CreateInstance<T>();
            var help = Options(typeof(T)).FirstOrDefault(p => p.IsDefined(typeof(HelpHook)));
            if (help != null && args.Any(a => IsOption(a) && Is(help, a)))
            {
                help.SetValue(result.Args, true);
                Console.WriteLine(ArgUsage.GetUsage<T>());
                result.Cancelled = true;
                return;
            }

            if (args.Length == 0 || IsOption(args[0])) throw new MissingArgException("No action was specified");
            result.ActionMethod = Actions(typeof(T)).FirstOrDefault(m => Is(m, args[0])) ??
                                  throw new UnexpectedArgException($"Unknown action: '{args[0]}'");
            var parameters = result.ActionMethod.GetParameters();
            if (parameters.Length == 1) result.ActionArgs = Activator.CreateInstance(parameters[0].ParameterType);

            var owners = new Dictionary<PropertyInfo, object>();
            foreach (var p in Options(typeof(T))) owners[p] = result.Args;
            if (result.ActionArgs != null)
                foreach (var p in Options(result.ActionArgs.GetType())) owners[p] = result.ActionArgs;
            var reviverTypes = new[] {typeof(T), result.ActionArgs?.GetType()}.Where(t => t != null).ToList();

            var values = new Dictionary<PropertyInfo, List<string>>();
            var position = 1;
            for (var i = 1; i < args.Length; i++)
            {
                var token = args[i];
                PropertyInfo target;
                if (IsOption(token))
                {
                    // "/name" is a switch (as /sb): where a bool and another option share the name, "/" fills the bool.
                    target = owners.Keys.Where(p => Is(p, token)).OrderBy(p => token[0] == '/' != (p.PropertyType == typeof(bool))).FirstOrDefault() ??
                             throw new UnexpectedArgException($"Unexpected named argument: {token}");
                    string value;
                    if (target.PropertyType == typeof(bool))
                        value = i + 1 < args.Length && bool.TryParse(args[i + 1], out _) ? args[++i] : "true";
                    else if (i + 1 < args.Length)
                        value = args[++i];
                    else
                        throw new MissingArgException($"Missing value for {token}");
                    values[target] = new List<string> {value};
                }
                else
                {
                    target = owners.Keys.FirstOrDefault(p => p.GetCustomAttribute<ArgPosition>()?.Position == position) ??
                             throw new UnexpectedArgException($"Unexpected unnamed argument: {token}");
                    // A list takes this and every later unnamed value.
                    if (!IsList(target.PropertyType)) position++;
                    if (!values.ContainsKey(target)) values[target] = new List<string>();
                    values[target].Add(token);
                }
            }

            foreach (var pair in owners)
            {
                var p = pair.Key;
                if (values.TryGetValue(p, out var raw))
                {
                    foreach (var validator in p.GetCustomAttributes<ArgValidator>())
                        raw.ForEach(v => validator.Validate(p.Name, v));
                }
                else if (p.GetCustomAttribute<ArgDefaultValue>() is ArgDefaultValue defaultValue)
                    raw = new List<string> {Convert.ToString(defaultValue.Value, CultureInfo.InvariantCulture)};
                else
                    continue;
                p.SetValue(pair.Value, Revive(p.PropertyType, p.Name, raw, reviverTypes));
            }
        }

        static object Revive(Type type, string key, List<string> raw, List<Type> reviverTypes)
        {
            if (!IsList(type)) return ReviveOne(type, key, raw.Last(), reviverTypes);
            var element = type.IsArray ? type.GetElementType() : type.GetGenericArguments()[0];
            var items = raw.SelectMany(r => r.Split(',')).Select(v => ReviveOne(element, key, v.Trim(), reviverTypes)).ToList();
            if (type.IsArray)
            {
                var array = Array.CreateInstance(element, items.Count);
                for (var i = 0; i < items.Count; i++) array.SetValue(items[i], i);
                return array;
            }
            var list = (IList) Activator.CreateInstance(type);
            items.ForEach(item => list.Add(item));
            return list;
        }

        static object ReviveOne(Type type, string key, string value, List<Type> reviverTypes)
        {
            var u = Nullable.GetUnderlyingType(type) ?? type;
            // Revivers are looked up only on T, on the action's argument class and on the target
            // type itself, while PowerArgs also finds ArgReviver methods on other loaded types.
            var reviver = reviverTypes.Concat(new[] {u})
                .SelectMany(t => t.GetMethods(BindingFlags.Public | BindingFlags.Static))
                .FirstOrDefault(m => m.IsDefined(typeof(ArgReviver)) && m.ReturnType == u && m.GetParameters().Length == 2);
            if (reviver != null)
            {
                try
                {
                    return reviver.Invoke(null, new object[] {key, value});
                }
                catch (TargetInvocationException ex)
                {
                    throw new ValidationArgException(ex.InnerException.Message, ex.InnerException);
                }
            }
            if (u == typeof(string)) return value;
            if (u.IsEnum)
            {
                var name = Enum.GetNames(u).FirstOrDefault(n => n.Equals(value, StringComparison.OrdinalIgnoreCase)) ??
                           throw new ValidationArgException($"'{value}' is not a valid value for {key}. Valid values: {string.Join(", ", Enum.GetNames(u))}");
                return Enum.Parse(u, name);
            }
            try
            {
                return Convert.ChangeType(value, u, CultureInfo.InvariantCulture);
            }
            catch (Exception ex) when (ex is FormatException || ex is OverflowException || ex is InvalidCastException)
            {
                throw new ValidationArgException($"'{value}' is not a valid {u.Name} for {key}", ex);
            }
        }
    }

    public static class ArgUsage
    {
        /// <summary>The usage text: the global options, each action with its options, and the examples.</summary>
        public static string GetUsage<T>()
        {
            var program = Path.GetFileNameWithoutExtension(Assembly.GetEntryAssembly()?.Location ?? "program");
            var text = new StringBuilder($"Usage - {program} <action> options{Environment.NewLine}{Environment.NewLine}Global options:{Environment.NewLine}");
            Args.Options(typeof(T)).ForEach(p => text.AppendLine(Line(p)));
            text.AppendLine().AppendLine("Actions:");
            foreach (var action in Args.Actions(typeof(T)))
            {
                var names = Args.Names(action).ToList();
                text.AppendLine().AppendLine($"  {names[0]}{(names.Count > 1 ? " (" + string.Join(", ", names.Skip(1)) + ")" : "")} - {action.GetCustomAttribute<ArgDescription>()?.Description}");
                foreach (var parameter in action.GetParameters())
                    Args.Options(parameter.ParameterType).ForEach(p => text.AppendLine("  " + Line(p)));
            }
            var examples = typeof(T).GetCustomAttributes<ArgExample>().ToList();
            if (examples.Any()) text.AppendLine().AppendLine("Examples:");
            foreach (var example in examples)
            {
                text.AppendLine();
                if (example.Title != null) text.AppendLine("  " + example.Title);
                text.AppendLine("  " + example.Example).AppendLine("  " + example.Description);
            }
            return text.ToString();
        }

        static string Line(PropertyInfo p)
        {
            var names = Args.Names(p).ToList();
            var name = "-" + names[0] + (names.Count > 1 ? " (-" + string.Join(", -", names.Skip(1)) + ")" : "");
            var type = Nullable.GetUnderlyingType(p.PropertyType) ?? p.PropertyType;
            var values = type.IsEnum ? " [" + string.Join("|", Enum.GetNames(type)) + "]" : "";
            var position = p.GetCustomAttribute<ArgPosition>() is ArgPosition at ? $" (position {at.Position})" : "";
            var defaultValue = p.GetCustomAttribute<ArgDefaultValue>() is ArgDefaultValue d ? $" [default: {d.Value}]" : "";
            return $"  {name,-22} {p.GetCustomAttribute<ArgDescription>()?.Description}{values}{defaultValue}{position}";
        }
    }
}
