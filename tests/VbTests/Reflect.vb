Imports System.Reflection

''' <summary>Reaches the viewer's non-public members, as the viewer tests drive the program's own forms.</summary>
Friend Module Reflect

    Function Member(ByVal Target As Object, ByVal Name As String) As MemberInfo
        Dim t As Type = If(TypeOf Target Is Type, CType(Target, Type), Target.GetType())
        Return t.GetMember(Name, BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)(0)
    End Function
    Function Run(ByVal Target As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return CType(Member(Target, Name), MethodInfo).Invoke(If(TypeOf Target Is Type, Nothing, Target), Args)
    End Function
    Function Value(ByVal Target As Object, ByVal Name As String) As Object
        Dim m As MemberInfo = Member(Target, Name)
        If TypeOf m Is PropertyInfo Then Return CType(m, PropertyInfo).GetValue(Target)
        Return CType(m, FieldInfo).GetValue(Target)
    End Function

End Module
