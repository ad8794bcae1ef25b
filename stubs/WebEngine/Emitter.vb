Imports System.Reflection
Imports System.Reflection.Emit

''' <summary>
''' Writes mono-webkit.dll, the assembly that Mono's WebBrowser loads. Its types forward every
''' member of Mono's browser interfaces to the same-named public member of Engine or Page: Visual
''' Basic cannot implement those interfaces itself, since IWebBrowser has an event whose delegate
''' returns a value. A member with nothing to forward to accepts an event handler and ignores it,
''' returns the object itself when it asks for one of the object's own interfaces, and otherwise
''' throws NotImplementedException.
''' </summary>
Module Emitter

    Sub Main(args As String())
        Dim assembly = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("mono-webkit"), AssemblyBuilderAccess.Save, args(0))
        Dim m = assembly.DefineDynamicModule("mono-webkit", "mono-webkit.dll")
        Forward(m, "Mono.WebKit.WebBrowser", GetType(Engine), GetType(IWebBrowser), GetType(INavigation))
        Forward(m, "Mono.WebKit.Page", GetType(Page), GetType(IDocument), GetType(IElement))
        assembly.Save("mono-webkit.dll")
    End Sub

    Private Sub Forward(m As ModuleBuilder, name As String, target As Type, ParamArray interfaces As Type())
        Dim all = interfaces.Concat(interfaces.SelectMany(Function(i) i.GetInterfaces())).Distinct().ToArray()
        Dim t = m.DefineType(name, TypeAttributes.Public Or TypeAttributes.Class, GetType(Object), all)
        Dim field = t.DefineField("target", target, FieldAttributes.Private)

        ' New(target), and New() that makes the target itself.
        Dim withTarget = t.DefineConstructor(MethodAttributes.Public, CallingConventions.Standard, {target})
        Dim il = withTarget.GetILGenerator()
        il.Emit(OpCodes.Ldarg_0)
        il.Emit(OpCodes.Call, GetType(Object).GetConstructor(Type.EmptyTypes))
        il.Emit(OpCodes.Ldarg_0)
        il.Emit(OpCodes.Ldarg_1)
        il.Emit(OpCodes.Stfld, field)
        il.Emit(OpCodes.Ret)
        Dim make = target.GetConstructor(Type.EmptyTypes)
        If make IsNot Nothing Then
            il = t.DefineConstructor(MethodAttributes.Public, CallingConventions.Standard, Type.EmptyTypes).GetILGenerator()
            il.Emit(OpCodes.Ldarg_0)
            il.Emit(OpCodes.Newobj, make)
            il.Emit(OpCodes.Call, withTarget)
            il.Emit(OpCodes.Ret)
        End If

        For Each i In all
            For Each member In i.GetMethods()
                Dim types = member.GetParameters().Select(Function(p) p.ParameterType).ToArray()
                Dim method = t.DefineMethod(i.Name & "." & member.Name, MethodAttributes.Private Or MethodAttributes.Virtual Or
                                            MethodAttributes.Final Or MethodAttributes.HideBySig Or MethodAttributes.NewSlot, member.ReturnType, types)
                il = method.GetILGenerator()
                Dim found = target.GetMethod(member.Name, types)
                If found IsNot Nothing Then
                    il.Emit(OpCodes.Ldarg_0)
                    il.Emit(OpCodes.Ldfld, field)
                    For k = 1 To types.Length
                        il.Emit(OpCodes.Ldarg, CShort(k))
                    Next
                    il.Emit(OpCodes.Callvirt, found)
                ElseIf member.Name.StartsWith("add_") OrElse member.Name.StartsWith("remove_") Then
                ElseIf all.Contains(member.ReturnType) Then
                    il.Emit(OpCodes.Ldarg_0)
                Else
                    il.Emit(OpCodes.Newobj, GetType(NotImplementedException).GetConstructor(Type.EmptyTypes))
                    il.Emit(OpCodes.Throw)
                End If
                il.Emit(OpCodes.Ret)
                t.DefineMethodOverride(method, member)
            Next
        Next
        t.CreateType()
    End Sub
End Module
