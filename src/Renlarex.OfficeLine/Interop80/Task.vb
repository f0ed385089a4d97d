Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared
Imports [Shared] = Renlarex.OfficeLine.Shared
Imports Renlarex.Core.Tools
Imports System.Globalization

Namespace Interop80
<ClassInterface(ClassInterfaceType.None)>
<ComDefaultInterface(GetType(OLSysIInterop80._Task))>
<ComSourceInterfaces(GetType(OLSysIInterop80.__Task))>
<Guid("b5336840-4fbc-4991-a18a-69c1ee2127e1")>
<ProgId("OLSysIInterop80.Task")>
Partial Public Class Task
	Implements OLSysIInterop80.Task

#Region "Events"

	Private Event DoBeep1 As OLSysIInterop80.__Task_DoBeepEventHandler Implements OLSysIInterop80.__Task_Event.DoBeep
	Private Event GetValue1 As OLSysIInterop80.__Task_GetValueEventHandler Implements OLSysIInterop80.__Task_Event.GetValue
	Private Event Message1 As OLSysIInterop80.__Task_MessageEventHandler Implements OLSysIInterop80.__Task_Event.Message
	Private Event Message21 As OLSysIInterop80.__Task_Message2EventHandler Implements OLSysIInterop80.__Task_Event.Message2
	Private Event MeterInit1 As OLSysIInterop80.__Task_MeterInitEventHandler Implements OLSysIInterop80.__Task_Event.MeterInit
	Private Event MeterRemove1 As OLSysIInterop80.__Task_MeterRemoveEventHandler Implements OLSysIInterop80.__Task_Event.MeterRemove
	Private Event MeterUpdate1 As OLSysIInterop80.__Task_MeterUpdateEventHandler Implements OLSysIInterop80.__Task_Event.MeterUpdate
	Private Event StatusIdle1 As OLSysIInterop80.__Task_StatusIdleEventHandler Implements OLSysIInterop80.__Task_Event.StatusIdle
	Private Event StatusReset1 As OLSysIInterop80.__Task_StatusResetEventHandler Implements OLSysIInterop80.__Task_Event.StatusReset
	Private Event StatusSet1 As OLSysIInterop80.__Task_StatusSetEventHandler Implements OLSysIInterop80.__Task_Event.StatusSet

	Public Event DoBeep()
	Public Event GetValue(ByVal sName As String, ByVal sPrompt As String, ByRef vntValue As Object, ByRef bCancel As Boolean)
	Public Event Message(ByVal nTemplate As Short, ByVal sPrompt As String, ByRef nAnswer As Short)
	Public Event Message2(ByVal nTemplate As Short, ByVal sPrompt As String, ByRef nAnswer As Short, ByVal MessageCode As Integer)
	Public Event MeterInit(ByVal sMessage As String, ByVal lMax As Integer)
	Public Event MeterRemove()
	Public Event MeterUpdate(ByVal lCurrent As Integer, ByRef bCancel As Boolean)
	Public Event StatusIdle(ByRef bCancel As Boolean)
	Public Event StatusReset()
	Public Event StatusSet(ByVal sMessage As String)

	''' <summary>
	''' When this is Nothing the class runs a COM task by ProgID; otherwise it wraps this task, and
	''' the Raise and transaction methods throw TaskIncorrectUseException.
	''' </summary>
	Private WithEvents _realTask As TaskBase

	Private Sub _realTask_MeterInitEvent(sender As Object, e As TaskMeterInitEventArgs) _
		Handles _realTask.MeterInit

		RaiseEvent MeterInit(e.Message, e.MaxSteps)
	End Sub

	Private Sub _realTask_MeterRemoveEvent(sender As Object, e As System.EventArgs) _
		Handles _realTask.MeterRemove

		RaiseEvent MeterRemove()
	End Sub

	Private Sub _realTask_MeterUpdateEvent(sender As Object, e As TaskMeterUpdateEventArgs) _
		Handles _realTask.MeterUpdate

		' Passing e.Cancel ByRef copies the handler's answer back into the event args, so a COM
		' host can cancel the wrapped task.
		RaiseEvent MeterUpdate(e.CurrentStep, e.Cancel)
	End Sub

	Private Sub _realTask_StatusIdleEvent(sender As Object, e As TaskStatusIdleEventArgs) _
		Handles _realTask.StatusIdle

		RaiseEvent StatusIdle(e.Cancel)
	End Sub

	Private Sub _realTask_StatusResetEvent(sender As Object, e As EventArgs) _
		Handles _realTask.StatusReset

		RaiseEvent StatusReset()
	End Sub

	Private Sub _realTask_StatusSetEvent(sender As Object, e As TaskStatusSetEventArgs) _
		Handles _realTask.StatusSet

		RaiseEvent StatusSet(e.Message)
	End Sub

	Private Sub _realTask_GetValueEvent(sender As Object, e As TaskGetValueEventArgs) _
		Handles _realTask.GetValue

		RaiseEvent GetValue(e.Name, e.Prompt, e.Value, e.Cancel)
	End Sub

	Private Sub _realTask_EventDoBeep(sender As Object, e As EventArgs) _
		Handles _realTask.DoBeep

		RaiseEvent DoBeep()
	End Sub

#End Region

#Region "Variables"

	Private _mandant As OLSysIInterop80.Mandant
	Private _taskInstance As Object
	Private _progID As String = String.Empty
	Private _insideTransaction As Boolean
	Private _insideMeter As Boolean
	Private _insideStatus As Boolean
	Private _useGenericProperties As Boolean
	Private _propertyWrapperCollection As Dictionary(Of String, Object)
	Private _realTaskInterop As ITaskInterop

#End Region

#Region "BySig"

	Public ReadOnly Property vntOptional(sName As String, vntDefault As Object) As Object Implements OLSysIInterop80._Task.vntOptional
		Get
			COMInteropHelper.HandleString(sName)
			If _realTask Is Nothing Then
				' Unlike vntProperty, a missing name yields vntDefault instead of
				' TaskMissingPropertyException.
				If _propertyWrapperCollection.ContainsKey(sName) Then
					vntOptional = _propertyWrapperCollection(sName)
				Else
					vntOptional = vntDefault
				End If
			Else
				vntOptional = _realTaskInterop.GetGenericParameter(sName, vntDefault)
			End If
		End Get
	End Property

	Public ReadOnly Property oOptional(sName As String, vntDefault As Object) As Object Implements OLSysIInterop80._Task.oOptional
		Get
			COMInteropHelper.HandleString(sName)
			If _realTask Is Nothing Then
				' In COM mode the stored value is returned as is, without wrapping.
				Return vntOptional(sName, vntDefault)
			End If

			Return HandlePropertyWrapper(sName, _realTaskInterop.GetGenericParameter(sName, vntDefault))
		End Get
	End Property

	Public Property vntProperty(sName As String) As Object Implements OLSysIInterop80._Task.vntProperty
		Get
			COMInteropHelper.HandleString(sName)
			If (_realTask Is Nothing) Then
				Return GetPropertyWrapper(sName)
			End If

			Return _realTaskInterop.GetGenericParameter(sName)
		End Get
		Set(value As Object)
			COMInteropHelper.HandleString(sName)
			If _realTask Is Nothing Then
				AddPropertyWrapper(sName, value)
			Else
				_realTaskInterop.SetGenericParameter(sName, value)
			End If
		End Set
	End Property

	Public Property oProperty(sName As String) As Object Implements OLSysIInterop80._Task.oProperty
		Get
			COMInteropHelper.HandleString(sName)
			If (_realTask Is Nothing) Then
				Return GetPropertyWrapper(sName)
			End If

			Return HandlePropertyWrapper(sName, _realTaskInterop.GetGenericParameter(sName))
		End Get
		Set(value As Object)
			COMInteropHelper.HandleString(sName)
			AddPropertyWrapper(sName, value)
			If _realTask IsNot Nothing Then
				' The cache keeps the COM wrapper, while the task receives its inner object; a value
				' other than Nothing must implement IRealObject.
				_realTaskInterop.SetGenericParameter(sName, If(value Is Nothing, Nothing, DirectCast(value, [Shared].IRealObject).GetRealObject()))
			End If
		End Set
	End Property

#End Region

#Region "Methods"

	Function bExecute() As Boolean Implements OLSysIInterop80._Task.bExecute
		If _realTask Is Nothing Then
			Return ExecuteComTask()
		Else
			' Generic parameters are copied to properties before Execute and back after it; if
			' Execute throws, the copy back does not happen.
			If _useGenericProperties Then
				_realTaskInterop.GenericParametersToProperties()
			End If

			Dim rc As Boolean = _realTask.Execute()

			If _useGenericProperties Then
				_realTaskInterop.PropertiesToGenericParameters()
			End If

			Return rc
		End If
	End Function

	Sub BeginTrans() Implements OLSysIInterop80._Task.BeginTrans
		If _realTask Is Nothing Then
			_mandant.oData.BeginTrans(True)
			' ExecuteComTask reads this flag to roll back a transaction the task did not close.
			_insideTransaction = True
		Else
			Throw New TaskIncorrectUseException(TypeName(Me))
		End If
	End Sub

	Sub RollbackTrans() Implements OLSysIInterop80._Task.RollbackTrans
		If _realTask Is Nothing Then
			_mandant.oData.RollbackTrans()
			_insideTransaction = False
		Else
			Throw New TaskIncorrectUseException(TypeName(Me))
		End If
	End Sub

	Sub CommitTrans() Implements OLSysIInterop80._Task.CommitTrans
		If _realTask Is Nothing Then
			_mandant.oData.CommitTrans()
			_insideTransaction = False
		Else
			Throw New TaskIncorrectUseException(TypeName(Me))
		End If
	End Sub

	Sub Dispose() Implements OLSysIInterop80._Task.Dispose
		If _realTask Is Nothing Then
			' nothing to do
		Else
			' In COM mode nothing is released; a wrapped task that is not IDisposable makes this
			' throw.
			If TypeOf _realTask Is IDisposable Then
				DirectCast(_realTask, Global.System.IDisposable).Dispose()
			Else
				Throw New NotImplementedException("IDispose ist für diesen Task nicht Implementiert")
			End If
		End If
	End Sub

#End Region

#Region "Interface"

	ReadOnly Property oMandant As OLSysIInterop80.Mandant Implements OLSysIInterop80._Task.oMandant
		Get
			Return _mandant
		End Get
	End Property

	Sub RaiseDoBeep() Implements OLSysIInterop80._Task.RaiseDoBeep
		If _realTask Is Nothing Then
			RaiseEvent DoBeep()
		Else
			Throw New TaskIncorrectUseException(TypeName(Me))
		End If
	End Sub

	Sub RaiseGetValue(sName As String, sPrompt As String, ByRef oValue As Object, ByRef bCancel As Boolean) _
		Implements OLSysIInterop80._Task.RaiseGetValue

		COMInteropHelper.HandleString(sName)
		COMInteropHelper.HandleString(sPrompt)
		If _realTask Is Nothing Then
			RaiseEvent GetValue(sName, sPrompt, oValue, bCancel)
		Else
			Throw New TaskIncorrectUseException(TypeName(Me))
		End If
	End Sub

	Sub RaiseMessage(nTemplate As Integer, sPrompt As String, ByRef nAnswer As Short) _
		Implements OLSysIInterop80._Task.RaiseMessage

		COMInteropHelper.HandleString(sPrompt)
		If (_realTask Is Nothing) Then
			' CShort throws OverflowException for templates outside -32768 to 32767.
			RaiseEvent Message(CShort(nTemplate), sPrompt, nAnswer)
		Else
			Throw New TaskIncorrectUseException(TypeName(Me))
		End If
	End Sub

	Sub RaiseMessage2(nTemplate As Short, sPrompt As String, ByRef nAnswer As Short, MessageCode As Integer) Implements OLSysIInterop80._Task.RaiseMessage2
		COMInteropHelper.HandleString(sPrompt)
		If (_realTask Is Nothing) Then
			RaiseEvent Message2(nTemplate, sPrompt, nAnswer, MessageCode)
		Else
			Throw New TaskIncorrectUseException(TypeName(Me))
		End If
	End Sub

	Sub RaiseMeterInit(sMessage As String, lMax As Integer) Implements OLSysIInterop80._Task.RaiseMeterInit
		COMInteropHelper.HandleString(sMessage)
		If _realTask Is Nothing Then
			RaiseEvent MeterInit(sMessage, lMax)
			' ExecuteComTask reads this flag to remove a meter the task left open.
			_insideMeter = True
		Else
			Throw New TaskIncorrectUseException(TypeName(Me))
		End If
	End Sub

	Sub RaiseMeterRemove() Implements OLSysIInterop80._Task.RaiseMeterRemove
		If _realTask Is Nothing Then
			RaiseEvent MeterRemove()
			_insideMeter = False
		Else
			Throw New TaskIncorrectUseException(TypeName(Me))
		End If
	End Sub

	Sub RaiseMeterUpdate(Optional lCurrent As Integer = 0, Optional ByRef bCancel As Boolean = False) _
		Implements OLSysIInterop80._Task.RaiseMeterUpdate

		If _realTask Is Nothing Then
			RaiseEvent MeterUpdate(lCurrent, bCancel)
		Else
			Throw New TaskIncorrectUseException(TypeName(Me))
		End If
	End Sub

	Sub RaiseStatusIdle(ByRef bCancel As Boolean) Implements OLSysIInterop80._Task.RaiseStatusIdle
		If _realTask Is Nothing Then
			RaiseEvent StatusIdle(bCancel)
		Else
			Throw New TaskIncorrectUseException(TypeName(Me))
		End If
	End Sub

	Sub RaiseStatusReset() Implements OLSysIInterop80._Task.RaiseStatusReset
		If _realTask Is Nothing Then
			RaiseEvent StatusReset()
			_insideStatus = False
		Else
			Throw New TaskIncorrectUseException(TypeName(Me))
		End If
	End Sub

	Sub RaiseStatusSet(sMessage As String) Implements OLSysIInterop80._Task.RaiseStatusSet
		COMInteropHelper.HandleString(sMessage)
		If _realTask Is Nothing Then
			RaiseEvent StatusSet(sMessage)
			' ExecuteComTask reads this flag to reset a status the task left set.
			_insideStatus = True
		Else
			Throw New TaskIncorrectUseException(TypeName(Me))
		End If
	End Sub

	Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80._Task.vntUniversal80
		' Every function number raises error 5, so the Return below is never reached.
		Select Case lFunction
			Case Else
				Err.Raise(5, "OLSysIInterop80.Task(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString() & "!")
		End Select
		Return Nothing
	End Function

#End Region

#Region "Constructors and initialization"

	Public Sub New(ccwMandant As Mandant, progID As String, applicationName As String)
		COMInteropHelper.HandleString(progID)
		' Only the application name "SOO" may use this public constructor; any other value or
		' Nothing throws.
		If applicationName Is Nothing OrElse applicationName <> "SOO" Then
			Throw New Exception("Funktion darf nicht verwendet werden")
		End If
		Init(progID, ccwMandant)
	End Sub

	Friend Sub New(ccwMandant As Mandant, progID As String)
		COMInteropHelper.HandleString(progID)
		Init(progID, ccwMandant)
	End Sub

	Friend Sub New(ccwMandant As Mandant, realTask As TaskBase, useGenericProperties As Boolean)
		Init(ccwMandant:=ccwMandant, realTask:=realTask, useGenericProperties:=useGenericProperties)
	End Sub

	Private Sub Init(Optional progID As String = "",
					  Optional ccwMandant As Mandant = Nothing,
					  Optional ccwInstance As Object = Nothing,
					  Optional realTask As TaskBase = Nothing,
					  Optional useGenericProperties As Boolean = True)

		COMInteropHelper.HandleString(progID)
		_progID = progID
		_mandant = ccwMandant
		_taskInstance = ccwInstance
		_realTask = realTask
		' The same object seen as ITaskInterop; a realTask not implementing it fails here at run
		' time.
		_realTaskInterop = _realTask
		_useGenericProperties = useGenericProperties
		' Keys are case-insensitive, so "Name" and "NAME" share one entry.
		_propertyWrapperCollection = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

	End Sub

#End Region

#Region "Private parts"

	Private Function ExecuteComTask() As Boolean
		'create task object
		'call methods and properties
		'destroy task object
		'cleanup: rollback, meter, status
		'raise error if necessary
		On Error Resume Next

		' Clearing first leaves only this run's errors in oErrors.
		_mandant.oErrors.Clear()

		Dim bRetVal As Boolean = False ' VB(False) - executionresult
		Dim ccwTaskInstance As Object
		Dim tTaskType As Type
		If _taskInstance Is Nothing Then
			tTaskType = Type.GetTypeFromProgID(_progID)
			ccwTaskInstance = Activator.CreateInstance(tTaskType)
			' The instance must be checked here, because Resume Next would otherwise carry on
			' without it.
			If Err().Number <> 0 Then
				Dim createException As New TaskCreateException(
					String.Format(
						CultureInfo.InvariantCulture, "Laufzeitfehler '{0}' beim Instanzieren von '{2}': '{1}'.",
						Err().Number, Err().Description, _progID))
				On Error GoTo 0
				Throw createException
				Exit Function
			End If
		Else
			' A preset instance is used for one run only; clearing it makes the next run create a
			' new one from the ProgID.
			tTaskType = _taskInstance.GetType
			ccwTaskInstance = _taskInstance
			_taskInstance = Nothing
		End If
		' execute
		' note: dlls have to use interface _Task instead of strongly typed task class
		bRetVal = CBool(tTaskType.InvokeMember(
									"bExecute", ' Name
									BindingFlags.InvokeMethod _
										Or BindingFlags.Public _
										Or BindingFlags.Instance _
										Or BindingFlags.OptionalParamBinding _
										Or BindingFlags.IgnoreCase,
									Nothing, ' Binder
									ccwTaskInstance, ' Task
									{Me}, ' --- kein HandleString() hier ---
									CultureInfo.InvariantCulture))
		' error handler
		If Err().Number <> 0 Then
			' Errors numbered &H80040000 are not added to oErrors; every other error from bExecute
			' is appended together with its source.
			If Err().Number <> &H80040000 Then
				DirectCast(_mandant.oErrors, ErrorCollection).GetRealObject.AppendErrorWithSource(Err().Number, Err().Description, Err().Source)
			End If
		End If

		' cleanup
		If _insideTransaction Then
			' A transaction the task left open is rolled back here, before Destroy, and the result
			' is forced to False even if bExecute returned True.
			RollbackTrans()
			bRetVal = False
		End If

		' destroy task
		tTaskType.InvokeMember(
			"Destroy",
			BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.InvokeMethod _
			Or BindingFlags.OptionalParamBinding Or BindingFlags.IgnoreCase,
			Nothing, ccwTaskInstance, Nothing, CultureInfo.InvariantCulture)

		' cleanup
		If _insideMeter Then
			RaiseMeterRemove()
		End If
		If _insideStatus Then
			RaiseStatusReset()
		End If

		' return execution result
		ExecuteComTask = bRetVal
		On Error GoTo 0

	End Function

	Private Sub AddPropertyWrapper(name As String, comPropertyWrapper As Object)

		' Setting a name again replaces the earlier wrapper.
		If _propertyWrapperCollection.ContainsKey(name) Then
			_propertyWrapperCollection.Remove(name)
		End If

		_propertyWrapperCollection.Add(name, comPropertyWrapper)
	End Sub

	Private Function GetPropertyWrapper(name As String) As Object
		If _propertyWrapperCollection.ContainsKey(name) Then
			Return _propertyWrapperCollection(name)
		Else
			Throw New TaskMissingPropertyException(
				String.Format(CultureInfo.InvariantCulture, "Die Eigenschaft '{0}' ist für Klasse '{1}' nicht gesetzt.",
					name, _progID))
		End If
	End Function

	Private Function HandlePropertyWrapper(name As String, realObject As Object) As Object
		Try
			Dim existingPropertyWrapper As Object = Nothing

			' If the generic return value is null
			' We allways set the property to null.
			' Dlls can clear properties by setting them to nothing (vba)
			If realObject Is Nothing Then
				Return Nothing
			End If

			If _propertyWrapperCollection.ContainsKey(name) Then
				existingPropertyWrapper = _propertyWrapperCollection(key:=name)
				' Compare the inner real object of the wrapper with the object from the generic parameter.
				' If they are equal.
				' The real object was not modified (even if the wrapper object could be modified)
				If DirectCast(existingPropertyWrapper, [Shared].IRealObject).GetRealObject.Equals(_realTaskInterop.GetGenericParameter(name)) Then
					Return existingPropertyWrapper
				End If

				_propertyWrapperCollection.Remove(key:=name)
			End If

			Dim comInteropType As Type

			' A cached wrapper's type is reused only when the task declares no wrapper type name
			' for this parameter.
			If Not (existingPropertyWrapper Is Nothing) And String.IsNullOrEmpty(_realTaskInterop.GetGenericParameterComWrapperTypename(name)) Then
				comInteropType = existingPropertyWrapper.GetType
			Else
				If String.IsNullOrEmpty(_realTaskInterop.GetGenericParameterComWrapperAssemblyIdentifier(name)) Then
					comInteropType = Type.GetType(_realTaskInterop.GetGenericParameterComWrapperTypename(name), True, False)
				Else
					Dim asm As Assembly = AssemblyLoader.LoadAssembly(_realTaskInterop.GetGenericParameterComWrapperAssemblyIdentifier(name), True)
					comInteropType = asm.GetType(_realTaskInterop.GetGenericParameterComWrapperTypename(name), True, False)
				End If
			End If

			' The wrapper type must have a constructor taking the real object as its only
			' argument.
			Dim params As Object() = {realObject}
			existingPropertyWrapper = Activator.CreateInstance(comInteropType, params)
			_propertyWrapperCollection.Add(name, existingPropertyWrapper)

			Return existingPropertyWrapper

		Catch ex As Exception
			' Any failure while resolving or creating the wrapper type is reported with only the
			' property name.
			Throw New TaskPropertyInteropError(
				String.Format(
					CultureInfo.InvariantCulture, "Für die Eigenschaft '{0}' konnte kein Interoptype ermittelt werden.",
					 name))
		End Try
	End Function

#End Region

End Class
End Namespace
