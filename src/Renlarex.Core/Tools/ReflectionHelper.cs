using System;
using System.Collections.Generic;
using System.IO;
using System.Linq.Expressions;
using System.Reflection;

namespace Renlarex.Core.Tools
{
	public static class ReflectionHelper
	{
		/// <summary>
		/// Offers a simpler way to load assemblies by name, type name or full path.
		/// </summary>
		/// <param name="assemblyIdentifier">
		/// Can be a 'friendly name' (the way the assembly registers itself in
		///  Assembly.Load), or a full path identifing the path to the file (.dll or .exe).
		/// 
		/// </param>
		/// <param name="assemblyDirectory">The assemblies directory.</param>
		/// <exception cref="ArgumentNullException"></exception>
		public static Assembly LoadAssembly(string assemblyIdentifier, string assemblyDirectory)
		{
			if (assemblyIdentifier == null)
				throw new ArgumentNullException("assemblyIdentifier");
			if (assemblyIdentifier.IndexOf(":", StringComparison.Ordinal) != -1
				|| assemblyIdentifier.IndexOf("//", StringComparison.Ordinal) != -1
				|| assemblyIdentifier.IndexOf("\\", StringComparison.Ordinal) != -1)
			{
				//We got a path (could be relative to the application path...)
				return Assembly.LoadFrom(assemblyIdentifier);
			}

			//At this point, we assume that the assembly is registered with the Assembly loader:
			try
			{
				return Assembly.Load(assemblyIdentifier);
			}
			catch (FileNotFoundException)
			{
			}
			catch (FileLoadException)
			{
			}
			catch (BadImageFormatException)
			{
			}
			catch
			{
				throw;
			}
			//At this point, the selector will try to find an assembly by full or partial name in a folder:
			return Assembly.LoadFrom(Path.Combine(assemblyDirectory, assemblyIdentifier + ".dll"));
		}

		/// <summary>
		/// Creates a new instance of an object using Activator.CreateInstance.
		/// Only the default constructor available.
		/// </summary>
		/// <typeparam name="T">The type of the object to create. Only names the type {typeName} must refer to.</typeparam>
		/// <param name="typeName">Name of the instance type.</param>
		/// <returns>An instance of the provided type.</returns>
		public static T CreateInstance<T>(string typeName)
		{
			if (String.IsNullOrEmpty(typeName)) throw new ArgumentNullException("typeName");

			return (T) Activator.CreateInstance(Type.GetType(typeName, true), BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance, null, null, null); //Will work irrespective of type accessibility.
		}

		public static Type TryCreateType(string typeName)
		{
			return string.IsNullOrEmpty(typeName) ? null : Type.GetType(typeName, false);
		}

		/// <summary>
		/// Creates an instance of the provided type.
		/// *Note: Only the default constructor available.
		/// </summary>
		/// <typeparam name="T">The type of the object to create.</typeparam>
		/// <returns></returns>
		public static T CreateInstance<T>(Type type)
		{
			return (T) Activator.CreateInstance(type, BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance, null,
				null,
				null); //Will work irrespective of type accessibility.
		}

		/// <summary>
		/// Gets all attributes of the specified type from the specified type. 
		/// </summary>
		/// <typeparam name="T">The attribute type to search for.</typeparam>
		/// <param name="type">Search the attribute in this type.</param>
		public static IList<T> GetTypeAttributes<T>(Type type)
		{
			IList<T> attributeList = new List<T>();
			if (type == null) return attributeList;

			foreach (object attribute in type.GetCustomAttributes(typeof(T), false))
			{
				attributeList.Add((T) attribute);
			}

			return attributeList;
		}

		/// <summary>
		/// Gets all attributes of the specified type from the specified instance.
		/// </summary>
		/// <typeparam name="T">The attribute type to search for.</typeparam>
		/// <param name="obj">The instance from where to retrieve custom attributes.</param>
		/// <returns>
		/// A list of attribute types specified by <i>T</i> or an empty attribute list if no attributes 
		/// matching the requested type were found.
		/// </returns>
		public static IList<T> GetClassAttributes<T>(object obj)
		{
			if (obj == null) return new List<T>(0);

			return GetTypeAttributes<T>(obj.GetType());
		}

		public delegate T ObjectActivator<T>(params object[] args);

		/// <summary>
		/// Creates an object based on a ctor info (creates a related parameter array from the arguments of the ctor
		/// and treats their types accordingly. This greatly saves processing time when you have multiple
		/// classes with similar ctors, because it avoids the expensive resolving of the 'best' ctor -
		/// when you already know the exact ctor which you want to invoke.
		/// </summary>
		/// <typeparam name="T"></typeparam>
		/// <param name="ctor"></param>
		/// <returns></returns>
		public static ObjectActivator<T> GetActivator<T>(ConstructorInfo ctor)
		{
			ParameterInfo[] paramsInfo = ctor.GetParameters();

			//create a single param of type object[]
			ParameterExpression param = System.Linq.Expressions.Expression.Parameter(typeof(object[]), "args");

			System.Linq.Expressions.Expression[] argsExp = new System.Linq.Expressions.Expression[paramsInfo.Length];

			//pick each arg from the params array 
			//and create a typed expression of them
			for (int i = 0; i < paramsInfo.Length; i++)
			{
				System.Linq.Expressions.Expression index = System.Linq.Expressions.Expression.Constant(i);
				Type paramType = paramsInfo[i].ParameterType;

				System.Linq.Expressions.Expression paramAccessorExp = System.Linq.Expressions.Expression.ArrayIndex(param, index);
				System.Linq.Expressions.Expression paramCastExp = System.Linq.Expressions.Expression.Convert(paramAccessorExp, paramType);

				argsExp[i] = paramCastExp;
			}

			//make a NewExpression that calls the
			//ctor with the args we just created
			NewExpression newExp = System.Linq.Expressions.Expression.New(ctor, argsExp);

			//create a lambda with the New
			//Expression as body and our param object[] as arg
			LambdaExpression lambda = System.Linq.Expressions.Expression.Lambda(typeof(ObjectActivator<T>), newExp, param);

			//compile it
			return (ObjectActivator<T>) lambda.Compile();
		}
	}
}
