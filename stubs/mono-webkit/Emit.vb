' Stand-in for a browser engine under Mono (see WebBrowser.vb): the build step that writes the
' assembly mono-webkit, whose class Mono.WebKit.WebBrowser is the engine as an IWebBrowser.
Imports System.Reflection
Imports System.Reflection.Emit

Namespace Mono.WebKit
    Public Module Emit
        ''' <summary>Writes mono-webkit.dll into the folder given.</summary>
        Public Sub Main(args As String())
            Dim name As New AssemblyName("mono-webkit")
            Dim builder = AppDomain.CurrentDomain.DefineDynamicAssembly(name, AssemblyBuilderAccess.Save, args(0))
            Dim moduleBuilder = builder.DefineDynamicModule("mono-webkit", "mono-webkit.dll")
            Dim engine = GetType(WebBrowserEngine)
            Dim browserInterface = GetType(Global.Mono.WebBrowser.IWebBrowser)
            Dim type = moduleBuilder.DefineType("Mono.WebKit.WebBrowser", TypeAttributes.Public Or TypeAttributes.Class, engine, {browserInterface})
            type.DefineDefaultConstructor(MethodAttributes.Public)
            For Each method In browserInterface.GetMethods()
                Dim parameterTypes = method.GetParameters().Select(Function(p) p.ParameterType).ToArray()
                Dim forward = type.DefineMethod("IWebBrowser." & method.Name, MethodAttributes.Private Or MethodAttributes.Virtual Or MethodAttributes.Final Or MethodAttributes.HideBySig Or MethodAttributes.NewSlot, method.ReturnType, parameterTypes)
                Dim il = forward.GetILGenerator()
                Dim target = engine.GetMethod(method.Name, parameterTypes)
                If target IsNot Nothing Then
                    For i = 0 To parameterTypes.Length
                        il.Emit(OpCodes.Ldarg, i)
                    Next
                    il.Emit(OpCodes.Call, target)
                End If
                il.Emit(OpCodes.Ret)
                type.DefineMethodOverride(forward, method)
            Next
            type.CreateType()
            builder.Save("mono-webkit.dll")
        End Sub
    End Module
End Namespace
