/*
 * Creates instances through constructors compiled once per type into delegates, avoiding
 * reflection on each call. There are variants for zero, one and two constructor arguments, and
 * each keeps its own per-type cache. Type-name overloads resolve a Type through GetTypeFromCache
 * and then follow the Type path. Try methods return null when no constructor with exactly the
 * requested parameter types exists. Create methods throw NotSupportedException in that case.
 * DynamicActivatorHelper builds every delegate, so all variants bind and emit in the same way.
 */
using System;
using System.Collections.Concurrent;
using System.Linq;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
	public static class DynamicActivator
	{
		/// <summary>
		/// Holds one entry per requested type, including a null for types lacking a parameterless
		/// constructor, so a failed search is not repeated.
		/// </summary>
		private static readonly ConcurrentDictionary<Type, Func<object>> _constructors = new ConcurrentDictionary<Type, Func<object>>();

		/// <summary>
		/// A null type throws ArgumentNullException, not a null result.
		/// </summary>
		public static object TryCreateInstance([NotNull] Type type)
		{
			var func = TryGetConstructorDelegate(type);
			if (func == null)
			{
				return null;
			}
			return func.Invoke();
		}

		public static T TryCreateInstance<T>()
		{
			return (T)TryCreateInstance(typeof(T));
		}

		public static object CreateInstance(string typeName)
		{
			return CreateInstance(typeName.GetTypeFromCache());
		}

		public static object CreateInstance(Type type)
		{
			return GetConstructorDelegate(type).Invoke();
		}

		public static T CreateInstance<T>()
		{
			return (T)CreateInstance(typeof(T));
		}

		/// <summary>
		/// ConcurrentDictionary.GetOrAdd may run the factory more than once under contention, but
		/// only one delegate is stored and returned.
		/// </summary>
		private static Func<object> TryGetConstructorDelegate([NotNull] Type type)
		{
			if (type == null)
			{
				throw new ArgumentNullException(nameof(type));
			}
			return _constructors.GetOrAdd(type, CreateConstructorDelegate);
		}

		/// <summary>
		/// Converts the cached null for an unsupported type into a NotSupportedException.
		/// </summary>
		private static Func<object> GetConstructorDelegate([NotNull] Type type)
		{
			if (type == null)
			{
				throw new ArgumentNullException(nameof(type));
			}
			Func<object> func = TryGetConstructorDelegate(type);
			if (func == null)
			{
				throw DynamicActivatorHelper.NotSupport(type);
			}
			return func;
		}

		private static Func<object> CreateConstructorDelegate(Type type)
		{
			return (Func<object>)DynamicActivatorHelper.CreateConstructorDelegate(type, typeof(Func<object>));
		}
	}

	/// <summary>
	/// TArg1 must match the constructor parameter type exactly. A constructor taking a base type or
	/// interface of TArg1 is not found.
	/// </summary>
	public static class DynamicActivator<TArg1>
	{
		/// <summary>
		/// One cache per closed generic type, so DynamicActivator&lt;string&gt; and
		/// DynamicActivator&lt;int&gt; keep separate delegate sets.
		/// </summary>
		private static readonly ConcurrentDictionary<Type, Func<TArg1, object>> _constructors = new ConcurrentDictionary<Type, Func<TArg1, object>>();

		public static object TryCreateInstance([NotNull] Type type, TArg1 arg1)
		{
			var func = TryGetConstructorDelegate(type);
			if (func == null)
			{
				return null;
			}
			return func.Invoke(arg1);
		}

		public static T TryCreateInstance<T>(TArg1 arg1)
		{
			return (T)TryCreateInstance(typeof(T), arg1);
		}

		public static object CreateInstance(string typeName, TArg1 arg1)
		{
			return CreateInstance(typeName.GetTypeFromCache(), arg1);
		}

		public static object CreateInstance(Type type, TArg1 arg1)
		{
			return GetConstructorDelegate(type).Invoke(arg1);
		}

		public static T CreateInstance<T>(TArg1 arg1)
		{
			return (T)CreateInstance(typeof(T), arg1);
		}

		private static Func<TArg1, object> TryGetConstructorDelegate([NotNull] Type type)
		{
			if (type == null)
			{
				throw new ArgumentNullException(nameof(type));
			}
			return _constructors.GetOrAdd(type, CreateConstructorDelegate);
		}

		private static Func<TArg1, object> GetConstructorDelegate([NotNull] Type type)
		{
			if (type == null)
			{
				throw new ArgumentNullException(nameof(type));
			}
			Func<TArg1, object> func = TryGetConstructorDelegate(type);
			if (func == null)
			{
				throw DynamicActivatorHelper.NotSupport(type);
			}
			return func;
		}

		private static Func<TArg1, object> CreateConstructorDelegate(Type type)
		{
			return (Func<TArg1, object>)DynamicActivatorHelper.CreateConstructorDelegate(type, typeof(Func<TArg1, object>));
		}
	}

	/// <summary>
	/// Same pattern with two arguments, in constructor parameter order.
	/// </summary>
	public static class DynamicActivator<TArg1, TArg2>
	{
		private static readonly ConcurrentDictionary<Type, Func<TArg1, TArg2, object>> _constructors = new ConcurrentDictionary<Type, Func<TArg1, TArg2, object>>();

		public static object TryCreateInstance([NotNull] Type type, TArg1 arg1, TArg2 arg2)
		{
			var func = TryGetConstructorDelegate(type);
			if (func == null)
			{
				return null;
			}
			return func.Invoke(arg1, arg2);
		}

		public static T TryCreateInstance<T>(TArg1 arg1, TArg2 arg2)
		{
			return (T)TryCreateInstance(typeof(T), arg1, arg2);
		}

		public static object CreateInstance(string typeName, TArg1 arg1, TArg2 arg2)
		{
			return CreateInstance(typeName.GetTypeFromCache(), arg1, arg2);
		}

		public static object CreateInstance([NotNull] Type type, TArg1 arg1, TArg2 arg2)
		{
			return GetConstructorDelegate(type).Invoke(arg1, arg2);
		}

		public static T CreateInstance<T>(TArg1 arg1, TArg2 arg2)
		{
			return (T)CreateInstance(typeof(T), arg1, arg2);
		}

		private static Func<TArg1, TArg2, object> TryGetConstructorDelegate([NotNull] Type type)
		{
			if (type == null)
			{
				throw new ArgumentNullException(nameof(type));
			}
			return _constructors.GetOrAdd(type, CreateConstructorDelegate);
		}

		private static Func<TArg1, TArg2, object> GetConstructorDelegate([NotNull] Type type)
		{
			if (type == null)
			{
				throw new ArgumentNullException(nameof(type));
			}
			Func<TArg1, TArg2, object> func = TryGetConstructorDelegate(type);
			if (func == null)
			{
				throw DynamicActivatorHelper.NotSupport(type);
			}
			return func;
		}

		private static Func<TArg1, TArg2, object> CreateConstructorDelegate(Type type)
		{
			return (Func<TArg1, TArg2, object>)DynamicActivatorHelper.CreateConstructorDelegate(type, typeof(Func<TArg1, TArg2, object>));
		}
	}

	/// <summary>
	/// Holds the delegate-building logic that all three activator variants use.
	/// </summary>
	internal static class DynamicActivatorHelper
	{
		/// <summary>
		/// Returns null rather than throwing when no matching constructor exists; callers decide
		/// whether that is an error.
		/// </summary>
		internal static Delegate CreateConstructorDelegate(Type type, Type delegateType)
		{
			if (type == null)
			{
				throw new ArgumentNullException(nameof(type));
			}
			if (delegateType == null)
			{
				throw new ArgumentNullException(nameof(delegateType));
			}
			Type[] genericArguments = delegateType.GetGenericArguments();
			// The last generic argument of a Func is its return type, so it is dropped. Example:
			// Func<string, int, object> gives [string, int, object] and yields parameter types
			// [string, int]; Func<object> yields Type.EmptyTypes.
			Type[] types = genericArguments.Length > 1 ? genericArguments.Take(genericArguments.Length - 1).ToArray() : Type.EmptyTypes;
			// Non-public constructors are included, so private constructors can be invoked too.
			var constructorInfo = type.GetConstructor(System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic, null, types, null);
			if (constructorInfo != null)
			{
				// Passing type as the owner lets the emitted code reach non-public constructors of
				// that type.
				var dynamicMethod = new System.Reflection.Emit.DynamicMethod("DM$_" + type.Name, type, types, type);
				System.Reflection.Emit.ILGenerator iLGenerator = dynamicMethod.GetILGenerator();
				// Pushes each delegate argument onto the stack in order, matching the
				// constructor's parameter list.
				for (int i = 0; i < types.Length; i++)
				{
					iLGenerator.Emit(System.Reflection.Emit.OpCodes.Ldarg, i);
				}
				iLGenerator.Emit(System.Reflection.Emit.OpCodes.Newobj, constructorInfo);
				iLGenerator.Emit(System.Reflection.Emit.OpCodes.Ret);
				// The method's return type is the concrete type while the delegate returns object;
				// the delegate is bound to the Func shape the caller requested.
				return dynamicMethod.CreateDelegate(delegateType);
			}
			return null;
		}

		internal static Exception NotSupport(Type type)
		{
			return new NotSupportedException(string.Format("Unable to create delegate for constructor of type '{0}'. Maybe the type has no constructor with the desired parameters.", type.FullName));
		}
	}
}
