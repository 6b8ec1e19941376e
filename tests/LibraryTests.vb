''' <summary>
''' Checks the template library against one fixture object. Sample offers a property, public fields,
''' an array, a field left Nothing and a parameterless method, and Lookup wraps a fresh Sample in a
''' ReflectionResourceLookup. Render sets a renderer's Template and Lookups before calling Render,
''' and each case compares the string it produces. TextCursor pairs a renderer with a template for
''' the same job. The StringOps tests cover search, slicing with argument checks, and turning a char
''' array back into a string.
''' </summary>
Public Class Sample
    Public Property Name As String = "Ada"
    Public Score As Integer = 3
    Public Items As String() = {"a", "b"}
    Public Note As String

    Public Function Level() As Integer
        Return 7
    End Function
End Class

Public Class LibraryTests

    Private Shared Function Lookup() As ReflectionResourceLookup
        Return New ReflectionResourceLookup() With {.SourceObject = New Sample()}
    End Function

    Private Shared Function Render(renderer As IDescriptor, template As String) As String
        renderer.Template = template.ToCharArray()
        renderer.Lookups = New List(Of IResourceLookup) From {Lookup()}
        Return renderer.Render()
    End Function

    <Fact>
    Public Sub PlaceholderRendererKeepsTextAndLeavesUnknownNamesEmpty()
        ' Text outside braces is copied as is, {Level} calls the method and prints 7, and the
        ' unknown {Nope} renders as nothing.
        Assert.Equal("Hello Ada, 3 at 7!", Render(New PlaceholderRenderer(), "Hello {Name}, {Score} at {Level}{Nope}!"))
        Assert.Equal("", Render(New PlaceholderRenderer(), ""))
    End Sub

    <Fact>
    Public Sub PropertyPlaceholderRendererReadsThePropertyOfTheFirstLookupWithTheObject()
        ' For {Name.Score}, the object of the lookup that holds Name is read for Score, giving 3.
        ' A first name that matches nothing renders empty.
        Assert.Equal("[3]", Render(New PropertyPlaceholderRenderer(), "[{Name.Score}]"))
        Assert.Equal("", Render(New PropertyPlaceholderRenderer(), "{Nope.Score}"))
    End Sub

    <Fact>
    Public Sub ReflectionResourceLookupFindsFieldsPropertiesMethodsAndArrays()
        Dim target As IResourceLookup = Lookup()
        Assert.True(target.HasEntry("Name"))
        Assert.False(target.HasEntry("Nope"))
        ' Methods are invoked and their result turned into text. A missing name and a field
        ' holding Nothing both yield an empty string.
        Assert.Equal("7", target.GetEntryValue("Level"))
        Assert.Equal("", target.GetEntryValue("Nope"))
        Assert.Equal("", target.GetEntryValue("Note"))
        ' Only the array member reports as enumerable. GetEnumerable returns Nothing for the
        ' String property even though a string enumerates its chars.
        Assert.True(target.ReturnsEnumerableMember("Items"))
        Assert.False(target.ReturnsEnumerableMember("Score"))
        Assert.Equal({"a", "b"}, target.GetEnumerable("Items").Cast(Of String)())
        Assert.Null(target.GetEnumerable("Name"))
    End Sub

    <Fact>
    Public Sub ReflectionResourceLookupWithoutSourceObjectThrows()
        Dim target As IResourceLookup = New ReflectionResourceLookup()
        ' Each of the four lookup members throws ArgumentNullException when SourceObject is unset.
        Assert.Throws(Of ArgumentNullException)(Function() target.HasEntry("Name"))
        Assert.Throws(Of ArgumentNullException)(Function() target.GetEntryValue("Name"))
        Assert.Throws(Of ArgumentNullException)(Function() target.ReturnsEnumerableMember("Items"))
        Assert.Throws(Of ArgumentNullException)(Function() target.GetEnumerable("Items"))
    End Sub

    <Fact>
    Public Sub TextCursorDescribesThroughEitherRenderer()
        Dim item As IResourceLookup = Lookup()
        Dim cursor As New TextCursor(New PlaceholderRenderer(), "Hi {Name}!".ToCharArray())
        ' Describe gives the same text for a single lookup and for a list holding it.
        Assert.Equal("Hi Ada!", cursor.Describe(item))
        Assert.Equal("Hi Ada!", cursor.Describe(New List(Of IResourceLookup) From {item}))
        cursor = New TextCursor(New PropertyPlaceholderRenderer(), "Hi {Name.Name}!".ToCharArray())
        Assert.Equal("Hi Ada!", cursor.Describe(item))
    End Sub

    <Fact>
    Public Sub SearchFindsTheFirstOccurrence()
        ' Search returns the index of the first match: "world" in "hello world" starts at 6. A
        ' missing pattern, or one longer than the text, gives -1.
        Assert.Equal(6, StringOps.Search("hello world".ToCharArray(), "world".ToCharArray()))
        Assert.Equal(-1, StringOps.Search("hello".ToCharArray(), "xyz".ToCharArray()))
        Assert.Equal(-1, StringOps.Search("hi".ToCharArray(), "high".ToCharArray()))
        Dim pattern As String = "abcdefghijklmnopqrstuvwxyz0123"
        ' Patterns of 30 and then 42 chars, each placed after seven z's, are both found at index
        ' 7.
        Assert.Equal(7, StringOps.Search(("zzzzzzz" & pattern & "zz").ToCharArray(), pattern.ToCharArray()))
        pattern &= "456789ABCDEF"
        Assert.Equal(7, StringOps.Search(("zzzzzzz" & pattern & "zz").ToCharArray(), pattern.ToCharArray()))
        Assert.Throws(Of ArgumentNullException)(Function() StringOps.Search(Nothing, "a".ToCharArray()))
        Assert.Throws(Of ArgumentNullException)(Function() StringOps.Search("a".ToCharArray(), Nothing))
    End Sub

    <Fact>
    Public Sub SliceCopiesTheRangeAndRejectsBadArguments()
        Dim source As Char() = "hello".ToCharArray()
        ' Slice takes a start and a count: start 1 with count 3 in "hello" gives "ell".
        Assert.Equal("ell", StringOps.Text(StringOps.Slice(source, 1, 3)))
        Assert.Throws(Of ArgumentNullException)(Function() StringOps.Slice(Nothing, 0, 1))
        ' Rejected cases are a negative start, a start equal to the length, a negative count, and
        ' a count past the end (0+6 and 3+3 both exceed 5).
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() StringOps.Slice(source, -1, 1))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() StringOps.Slice(source, 5, 0))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() StringOps.Slice(source, 0, -1))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() StringOps.Slice(source, 0, 6))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() StringOps.Slice(source, 3, 3))
    End Sub

    <Fact>
    Public Sub TextJoinsTheChars()
        Assert.Equal("ab", StringOps.Text({"a"c, "b"c}))
    End Sub

End Class
