' Resolves a name to a public instance field, parameterless method or readable property of
' SourceObject and reads it through reflection, either as text or as an IEnumerable. Each public
' lookup first checks SourceObject, then passes the result of Type.GetMember to FindMember, which
' picks the first usable member. ReturnsEnumerable and IsEnumerableType decide from the member's
' declared type whether it counts as a sequence. SourceObject must be set before any lookup.
' Nothing about it is cached, so it can be replaced between calls.
Imports System.Reflection

Public Class ReflectionResourceLookup
    Implements IResourceLookup

    Private ReadOnly memberFlags As BindingFlags

    Public Property SourceObject As Object

    Public Sub New()
        ' These flags omit IgnoreCase, so names must match exactly, and static or non-public
        ' members are never found.
        Me.memberFlags = BindingFlags.Public Or BindingFlags.Instance
    End Sub

    Public Function ReturnsEnumerableMember(name As String) As Boolean Implements IResourceLookup.ReturnsEnumerableMember
        ' Every public lookup throws here when no object is set, rather than returning a default.
        If SourceObject Is Nothing Then
            Throw New ArgumentNullException(Base64Decoder.DecodeBase64(""))
        End If
        Dim sourceType As Type = SourceObject.GetType()
        ' An unknown name gives an empty array, which FindMember turns into Nothing and this
        ' method into False.
        Dim member As MemberInfo = FindMember(sourceType.GetMember(name, memberFlags))
        Dim result As Boolean
        If member Is Nothing Then
            result = False
        Else
            result = ReturnsEnumerable(member)
        End If
        Return result
    End Function

    Public Function GetValueText(name As String) As String Implements IResourceLookup.GetEntryValue
        If SourceObject Is Nothing Then
            Throw New ArgumentNullException(Base64Decoder.DecodeBase64(""))
        End If
        Dim member As MemberInfo = FindMember(SourceObject.GetType().GetMember(name, memberFlags))
        Dim result As String
        If member Is Nothing Then
            result = String.Empty
        Else
            Select Case member.MemberType
                Case MemberTypes.Field
                    ' Convert.ToString maps a Nothing value to String.Empty, so a missing member
                    ' and a member holding Nothing give the same text.
                    result = Convert.ToString(DirectCast(member, FieldInfo).GetValue(SourceObject))
                Case MemberTypes.Method
                    ' Passing Nothing as the argument list works because FindMember only returns
                    ' methods with zero parameters.
                    result = Convert.ToString(DirectCast(member, MethodInfo).Invoke(SourceObject, Nothing))
                Case MemberTypes.Property
                    result = Convert.ToString(DirectCast(member, PropertyInfo).GetValue(SourceObject, Nothing))
                Case Else
                    result = String.Empty
            End Select
        End If
        Return result
    End Function

    Public Function HasMember(name As String) As Boolean Implements IResourceLookup.HasEntry
        If SourceObject Is Nothing Then
            Throw New ArgumentNullException(Base64Decoder.DecodeBase64(""))
        End If
        Dim members As MemberInfo() = SourceObject.GetType().GetMember(name, memberFlags)
        Dim found As Boolean = FindMember(members) IsNot Nothing
        Return found
    End Function

    Public Function GetEnumerable(name As String) As IEnumerable Implements IResourceLookup.GetEnumerable
        If SourceObject Is Nothing Then
            Throw New ArgumentNullException(Base64Decoder.DecodeBase64(""))
        End If
        Dim member As MemberInfo = FindMember(SourceObject.GetType().GetMember(name, memberFlags))
        Dim result As IEnumerable
        If member Is Nothing Then
            result = Nothing
        ElseIf Not ReturnsEnumerable(member) Then
            result = Nothing
        Else
            Select Case member.MemberType
                Case MemberTypes.Field
                    result = DirectCast(DirectCast(member, FieldInfo).GetValue(SourceObject), IEnumerable)
                Case MemberTypes.Method
                    result = DirectCast(DirectCast(member, MethodInfo).Invoke(SourceObject, Nothing), IEnumerable)
                Case MemberTypes.Property
                    result = DirectCast(DirectCast(member, PropertyInfo).GetValue(SourceObject, Nothing), IEnumerable)
                Case Else
                    result = Nothing
            End Select
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns the first member, in GetMember's order, that can be read without arguments. For
    ''' example, if the name matches an overload taking one parameter and also a readable property,
    ''' the overload is skipped and the property is returned. Events and nested types are never
    ''' returned.
    ''' </summary>
    Private Function FindMember(members As MemberInfo()) As MemberInfo
        For Each member As MemberInfo In members
            Select Case member.MemberType
                Case MemberTypes.Field
                    Return member
                Case MemberTypes.Method
                    Dim method As MethodInfo = DirectCast(member, MethodInfo)
                    If method.GetParameters().Length = 0 Then
                        Return member
                    End If
                Case MemberTypes.Property
                    If DirectCast(member, PropertyInfo).CanRead Then
                        Return member
                    End If
            End Select
        Next
        Return Nothing
    End Function

    Private Function ReturnsEnumerable(member As MemberInfo) As Boolean
        Select Case member.MemberType
            Case MemberTypes.Field
                If IsEnumerableType(DirectCast(member, FieldInfo).FieldType) Then
                    Return True
                End If
            Case MemberTypes.Method
                If IsEnumerableType(DirectCast(member, MethodInfo).ReturnType) Then
                    Return True
                End If
            Case MemberTypes.Property
                If IsEnumerableType(DirectCast(member, PropertyInfo).PropertyType) Then
                    Return True
                End If
            Case Else
                Return False
        End Select
        Return False
    End Function

    Private Function IsEnumerableType(valueType As Type) As Boolean
        ' An Integer() field is accepted here without any interface lookup.
        If valueType.IsArray Then
            Return True
        End If
        ' Looks up an interface whose name comes from Base64Decoder; a Nothing result means the
        ' type does not implement it.
        If valueType.GetInterface(Base64Decoder.DecodeBase64("")) IsNot Nothing Then
            Return True
        End If
        ' Covers a member declared exactly as IEnumerable, since an interface type does not list
        ' itself among its own interfaces.
        If valueType Is GetType(IEnumerable) Then
            Return True
        End If
        Return False
    End Function

End Class
