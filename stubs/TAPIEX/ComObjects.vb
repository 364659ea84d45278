' Stand-in for the COM interop layer of the TAPIEx control (Interop.TAPIEXLib): the program receives
' the control's call objects as COM objects and frees them with Marshal.ReleaseComObject.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Runtime.Remoting.Proxies

Namespace Interop.TAPIEXLib

    Public Module ComObjects

        ''' <summary>
        ''' Gives a call object of the stand-in as a COM object: under Mono a COM proxy
        ''' (Mono.Interop.ComInteropProxy over the object's IUnknown) whose calls go straight to the
        ''' object, so Marshal.IsComObject is True and Marshal.ReleaseComObject counts it down
        ''' instead of throwing. Where that proxy class is missing the object itself is returned.
        ''' </summary>
        Public Function Wrap(ByVal Target As ContextBoundObject) As Object
            Dim tProxy As Type = GetType(Object).Assembly.GetType("Mono.Interop.ComInteropProxy")
            If tProxy Is Nothing Then Return Target
            Dim oCtor As ConstructorInfo = tProxy.GetConstructor(BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {GetType(IntPtr), GetType(Type)}, Nothing)
            Dim oProxy As RealProxy = CType(oCtor.Invoke(New Object() {Marshal.GetIUnknownForObject(Target), Target.GetType}), RealProxy)
            ' A proxy of a context-bound class whose server lives in the caller's context is called
            ' directly on that server.
            GetType(RealProxy).GetField("_server", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(oProxy, Target)
            GetType(RealProxy).GetField("_targetContext", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(oProxy, Threading.Thread.CurrentContext)
            Return oProxy.GetTransparentProxy
        End Function

    End Module

End Namespace
