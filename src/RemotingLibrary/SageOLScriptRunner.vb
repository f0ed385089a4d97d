Imports System.IO
Imports System.Reflection
Imports System.Text
Imports Microsoft.VisualBasic
Imports System.CodeDom.Compiler
Imports Microsoft.CSharp

''' <summary>
''' Compiles a VB script once per file content and calls one named procedure on one class with
''' the run context.
''' </summary>
Public Class SageOLScriptRunner

	Public Property FilePath As String
	Public Property ClassName As String
	Public Property SubName As String
	Public Property AssemblyNames As List(Of String)

	Private Property Core As sageOLApplicationHandler

	''' <summary>
	''' Standardparameter setzen
	''' </summary>
	''' <param name="core">Die Instanz der Hauptklasse</param>
	''' <param name="filePath">Der Pfad der auszuführenden Datei</param>
	''' <param name="className">Die auszuführende Klasse</param>
	''' <param name="subName">Die auszuführende Prozedur</param>
	''' <param name="assemblyNames">Die Bibliotheken, die ausserdem gebunden werden sollen.</param>
	''' <remarks></remarks>
	Public Sub New(core As sageOLApplicationHandler, filePath As String, className As String, ByVal subName As String, ByVal assemblyNames As List(Of String))
		Me.Core = core
		Me.FilePath = filePath
		Me.ClassName = className
		Me.SubName = subName
		Me.AssemblyNames = assemblyNames
	End Sub

	''' <summary>
	''' Baut eine Klasse in Form des VB- bzw. CSharp-Quelltextes zusammen
	''' </summary>
	''' <param name="context">Der Context mit den Informationen zum Ressourcenprozess.</param>
	''' <remarks></remarks>
	Public Sub RunScript(context As RunContext)

		Dim filePathOfScript As String = Me.FilePath
		Dim classNameOfScript As String = Me.ClassName
		Dim subNameOfScript As String = Me.SubName
		Dim assemblies As List(Of String)

		' Den Compiler für VB und CSharp vorbereiten
		Dim vbCp As New VBCodeProvider
		Dim csCp As New CSharpCodeProvider
		Dim codeProvider As CodeDomProvider = Nothing

		' Den Codeprovider in Abhängigkeit zur Endung des Scriptes setzen
		Select Case IO.Path.GetExtension(filePathOfScript).ToLower
			' Only the VB extension is matched. Any other extension leaves codeProvider
			' Nothing and is rejected below.
			Case "." & vbCp.FileExtension.ToLower
				codeProvider = vbCp
		End Select

		' Exceptions auslösen, wenn es ein ungültiges Script gibt.
		If codeProvider Is Nothing Then Throw New ApplicationException("Nicht unterstützes Script")
		If Not File.Exists(filePathOfScript) Then Throw New ApplicationException(String.Format("Scriptdatei '{0}' existiert nicht", filePathOfScript))

		' Check Assemblies
		assemblies = GetAssemblies(filePathOfScript)

		Dim assemblieNameForCompiledClass As String = String.Empty
		Dim contentOfScript As String = File.ReadAllText(filePathOfScript, System.Text.Encoding.Default)
		Dim namespaceAndClassName As String

		' Einen Namespacenamen basierend auf Inhalt der Datei und dem späteren Ergebnis bauen
		Dim dateihash = Me.BuildHash(contentOfScript)

		' Example: "My Script.vb" gives "PriveTor.Script.MyScript." plus 32 hex digits
		' of the content hash. Changed content gives a new name and a new compile. Unchanged
		' content reuses the assembly already loaded in this AppDomain.
		namespaceAndClassName = String.Format("PriveTor.Script.{0}.{1}", Path.GetFileNameWithoutExtension(filePathOfScript).Replace(" ", ""), dateihash)

		Dim scriptAssembly = AppDomain.CurrentDomain.GetAssemblies().Where(Function(a As Assembly) a.FullName.StartsWith(namespaceAndClassName)).FirstOrDefault()

		' Prüft, ob bereits eine KOmpilierung der Datei vorliegt
		If scriptAssembly Is Nothing Then

			' Das Script bereits compilierter neu laden
			sageOLApplicationHandler._logger.Debug("Skript wurde geändert und wird neu geladen.")

			' Falls diese DLL für Vorgänge in der Remoting-Schicht genutzt wird, die Datei (Bibliothek) nicht in das TEMP-Verzeichnis speichern, 
			' sondern zB in das Verzeichnis, aus dem auch die aufrufende EXE liegt.
			assemblieNameForCompiledClass = IO.Path.Combine(IO.Path.GetTempPath(), String.Format("{0}.{1}.dll", namespaceAndClassName, Guid.NewGuid().ToString.ToUpper.Replace("-", "")))

			' Parameters übergeben, die für Scriptlauf benötigt werden und Compilerflags setzen
			Dim cp As New System.CodeDom.Compiler.CompilerParameters
			' Cls Need Dll, not EXE
			cp.GenerateExecutable = False
			cp.GenerateInMemory = False
			cp.IncludeDebugInformation = False
			cp.TreatWarningsAsErrors = False
			cp.OutputAssembly = assemblieNameForCompiledClass


			If codeProvider Is vbCp Then
				' Global Imports sind abhängig von der Provider-Instanz, bei CSharp wird das <Options> Element
				' weggelassen, da das nicht unterstützt wird.
				cp.CompilerOptions = "/import:Microsoft.VisualBasic," & _
										"System," & _
										"System.Collections," & _
										"System.Collections.Generic," & _
										"System.Data," & _
										"System.Diagnostics," & _
										"System.Linq," & _
										"System.Xml.Linq," & _
										"System.Drawing," & _
										"System.Windows.Forms," & _
										"RemotingLibrary"
			End If

			' If the compiled class is executable, set the main class or method name.
			If codeProvider.Supports(GeneratorSupport.EntryPointMethod) Then
				' Set the name of the method, which should be the entry point.
				cp.MainClass = Me.ClassName
			End If

			cp.ReferencedAssemblies.Add("System.dll")
			cp.ReferencedAssemblies.Add("System.core.dll")
			cp.ReferencedAssemblies.Add("System.Data.dll")
			cp.ReferencedAssemblies.Add("System.Xml.dll")
			cp.ReferencedAssemblies.Add("System.Xml.Linq.dll")
			cp.ReferencedAssemblies.Add("mscorlib.dll")
			cp.ReferencedAssemblies.Add("System.Windows.Forms.dll")
			cp.ReferencedAssemblies.Add("Microsoft.VisualBasic.dll")

			' Default-Assemblies
			cp.ReferencedAssemblies.Add(IO.Path.Combine(sageOLApplicationHandler.GetAssemblyFolder(), "RemotingLibrary.dll"))
			cp.ReferencedAssemblies.Add(IO.Path.Combine(sageOLApplicationHandler.GetAssemblyFolder(), "Renlarex.OfficeLine.Data.Entities.Main.dll"))
			cp.ReferencedAssemblies.Add(IO.Path.Combine(sageOLApplicationHandler.GetAssemblyFolder(), "Renlarex.OfficeLine.Data.dll"))

			' Auszuliefernde Assemblies sind Angaben im Elementod <Assemblies> durch ';' getrennt
			For Each item As String In assemblies
				If Not cp.ReferencedAssemblies.Contains(item) Then
					cp.ReferencedAssemblies.Add(item)
				End If
			Next

			Dim cr As CompilerResults = codeProvider.CompileAssemblyFromSource(cp, contentOfScript)

			' Ausgabe-Code (Fehler, Warnungen, Hinweise, Etc.)
			' durchgehen und an die Anwendung melden.
			If cr.Errors.HasErrors Then
				Dim fehler As String = ""
				For Each ce As CompilerError In cr.Errors
					If fehler.Length > 0 Then
						fehler += vbNewLine
					End If
					fehler += ce.ToString
				Next
				Throw New ApplicationException("Fehler im Script", New Exception(fehler))
			End If

			' Assembly laden
			AppDomain.CurrentDomain.Load(File.ReadAllBytes(assemblieNameForCompiledClass))

			scriptAssembly = AppDomain.CurrentDomain.GetAssemblies().Where(Function(a As Assembly) a.FullName.StartsWith(namespaceAndClassName)).FirstOrDefault()

		End If

		' Runs on every call, including when a compiled assembly was reused, so the libraries
		' are present before the script executes.
		For Each item As String In assemblies
			Me.LoadAssemblyInAppDomain(item)
		Next

		Try

			' Get class from the new assembly and call sub
			Dim sysClass As Object = scriptAssembly.CreateInstance(classNameOfScript)
			If sysClass Is Nothing Then Throw New ApplicationException(String.Format("Die Klasse mit dem Namen '{0}' ist nicht vorhanden.", classNameOfScript))

			' Die Klasse per Reflection prüfen.
			Dim clsType As Type = sysClass.GetType()
			' Finds public methods only. An overloaded name raises AmbiguousMatchException,
			' which is wrapped below as a script run error.
			Dim clsMethod As MethodInfo = clsType.GetMethod(subNameOfScript)
			If clsMethod Is Nothing Then Throw New ApplicationException(String.Format("Die Prozedur mit dem Namen '{0}' ist nicht vorhanden.", subNameOfScript))

			' Now ready to dynamically call the newly-added method
			AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf OnAssemblyResolve
			' Parameterliste prüfen, es darf sich nur um einen generischen Parameter handeln. 
			' Ob die Prozedur ansonsten solide aufgebaut wurde, ist allein der des Programmierers Freude 
			Dim plist As List(Of System.Reflection.ParameterInfo) = GetParameterFromMethod(clsMethod)
			RemoveHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf OnAssemblyResolve
			Dim methodArguments As New List(Of Object)
			Select Case plist.Count
				Case 0
					' Nix zu tun.
				Case 1
					' Ein Generisches Variable-Object muss übergeben werden.
					Dim pi As Object = plist.First
					Dim parameterType As Type = pi.ParameterType
					' Only the exact types Object or RunContext are accepted. Other types,
					' including base types of RunContext, are rejected.
					If parameterType IsNot GetType(Object) AndAlso parameterType IsNot GetType(RunContext) Then
						Throw New ApplicationException(String.Format("Der Parameter der Prozedur mit dem Namen '{0}' muss den Typ JobBox.Interfaces.IVariable oder Object haben anstelle {1}.", subNameOfScript, parameterType.ToString))
					Else
						methodArguments.Add(context)
					End If
				Case Else
					' Fehler
					Throw New ApplicationException(String.Format("Die Prozedur mit dem Namen '{0}' hat {1} Parameter. Es darf aber maximal ein Parameter sein.", subNameOfScript, plist.Count.ToString))
			End Select

			' Stays attached while the script runs, because the script may load its
			' dependencies lazily. It is removed in Finally.
			AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf OnAssemblyResolve
			InvokeCall(clsMethod, sysClass, methodArguments.ToArray())

		Catch ex As ApplicationException
			Throw ex

		Catch ex As Exception
			Throw New ApplicationException("Fehler beim Scriptlauf", ex)

		Finally

			' Remove AssemblyResolve Wirings from AppDomain
			Try : RemoveHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf OnAssemblyResolve : Catch : End Try

			' Temporäre Datei und Assembly entladen, falls eine erzeugt wurde
			Try
				' The path is empty when an already loaded assembly was reused, so nothing is
				' deleted then. Only the file is removed; the loaded assembly stays.
				If Not String.IsNullOrEmpty(assemblieNameForCompiledClass) Then System.IO.File.Delete(assemblieNameForCompiledClass)
			Catch ex As Exception
				Debug.Print(ex.Message)
			End Try

		End Try

	End Sub

	''' <summary>
	''' Aufbauen eines Hash um einen eindeutigen Namespace und Klassennamen im Code generieren zu können
	''' </summary>
	''' <param name="strString">Der Quellstert aus dem Skriptfile</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Function BuildHash(ByVal strString As String) As String

		Dim md5 As Security.Cryptography.MD5CryptoServiceProvider = New Security.Cryptography.MD5CryptoServiceProvider
		Dim bs As Byte() = md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(strString))
		Dim s As StringBuilder = New StringBuilder

		' Hex omits the leading zero, so byte 10 gives "A" and the padding makes it "0A". The
		' 16 MD5 bytes always yield 32 characters.
		For Each b As Byte In bs
			s.Append(Hex(b).PadLeft(2, "0"c))
		Next

		Return s.ToString

	End Function

	''' <summary>
	''' Laden einer Assembly
	''' </summary>
	''' <param name="assemblyFile">Die anzugebende Assmbly</param>
	''' <remarks></remarks>
	Private Sub LoadAssemblyInAppDomain(assemblyFile As String)
		Try
			' Relative names that GetAssemblies could not find stay relative and are skipped
			' here. Load failures are ignored on purpose.
			If Path.IsPathRooted(assemblyFile) Then
				Dim name As String = Path.GetFileNameWithoutExtension(assemblyFile)

				' Skips loading when an assembly with the same simple name is already loaded,
				' compared without regard to case and version.
				If AppDomain.CurrentDomain.GetAssemblies().Where(Function(a) a.GetName().Name.ToLower() = name.ToLower()).FirstOrDefault Is Nothing Then
					Assembly.LoadFrom(assemblyFile)
				End If

			End If
		Catch
			' If not loaded, cool
		End Try
	End Sub


	''' <summary>
	''' Die Parameter einer Prozedur auslesen (dabei ist in jeder Liste nur *EIN* Parameter zulässig)
	''' </summary>
	''' <param name="mi">Die zu prüfende Methodeninformation</param>
	''' <returns>Die Liste der Parameter</returns>
	''' <remarks></remarks>
	Private Function GetParameterFromMethod(mi As MethodInfo) As List(Of System.Reflection.ParameterInfo)
		Return mi.GetParameters.ToList
	End Function

	''' <summary>
	''' Suchen der Assembliy im angegebenen Pfad des Scriptes unter Berücksichtigung der Zuladungspfades
	''' </summary>
	''' <param name="pathOfScript">Der Verzeichnispfad des Scriptes.</param>
	''' <returns>Die Liste der Assemblies</returns>
	''' <remarks></remarks>
	Private Function GetAssemblies(pathOfScript As String) As List(Of String)

		Dim ergebnis As New List(Of String)

		' AssemblyNames must not be Nothing. Blank entries are dropped. Duplicates are removed
		' only on an exact string match.
		For Each item As String In Me.AssemblyNames
			If item.Trim.Length > 0 Then
				' A relative name is looked up in the folder of this library first, then in
				' the folder of the script. If neither has it, the name is kept unchanged.
				If Not Path.IsPathRooted(item) Then
					' Primär: App-Verzeichnis suchen
					Dim sourcePath As Object = Path.GetDirectoryName(New Uri(Assembly.GetExecutingAssembly().EscapedCodeBase).LocalPath)
					Dim tmp As String = Path.Combine(sourcePath, item)
					If File.Exists(tmp) Then
						item = tmp
					Else
						tmp = Path.Combine(Path.GetDirectoryName(pathOfScript), item)
						If File.Exists(tmp) Then
							item = tmp
						End If
					End If
				End If
				If Not ergebnis.Contains(item) Then ergebnis.Add(item)
			End If
		Next

		Return ergebnis

	End Function

	''' <summary>
	''' Scriptprozedur aufrufen
	''' </summary>
	''' <param name="mi">Die Methodeninformation der auszuführenden Prozedur</param>
	''' <param name="obj">Die Instanz der Klasse, welche die Prozedur enthält</param>
	''' <param name="parameters">Den Parameter als Datenliste</param>
	''' <remarks></remarks>
	Private Sub InvokeCall(mi As MethodInfo, obj As Object, parameters As Object())
		mi.Invoke(obj, parameters)
	End Sub

	''' <summary>
	''' Suchen einer nachzuziehenden Assembly
	''' </summary>
	''' <param name="sender">Der Objektsender</param>
	''' <param name="args">Die Eventargumente</param>
	''' <returns>Die Assembly oder Nothing</returns>
	''' <remarks></remarks>
	Private Function OnAssemblyResolve(ByVal sender As Object, ByVal args As ResolveEventArgs) As Assembly
		Dim ergebnis As Assembly = Nothing
		Dim assemblyName As New AssemblyName(args.Name)
		' Loading by simple name raises this event again with a name equal to args.Name. This
		' check returns Nothing then and stops the recursion.
		If assemblyName.Name <> args.Name Then
			Try
				ergebnis = TryCast(sender, System.AppDomain)?.Load(assemblyName.Name)
			Catch
				' Nicht zuverlässig, kann fail sein - kann early binding sein, wie in anderen Kulturen hier benannt wird.
			End Try

			' Explizites Suchen im Speicher nach der Assembly
			If ergebnis Is Nothing Then
				' Tries an exact full-name match among loaded assemblies first. The next step
				' accepts any loaded version with the same simple name.
				ergebnis = AppDomain.CurrentDomain.GetAssemblies().Where(Function(a As Assembly) a.FullName = args.Name).FirstOrDefault
			End If

			If ergebnis Is Nothing Then
				ergebnis = AppDomain.CurrentDomain.GetAssemblies().Where(Function(a As Assembly) a.GetName().Name = assemblyName.Name).FirstOrDefault
			End If
		End If
		Return ergebnis
	End Function
End Class
