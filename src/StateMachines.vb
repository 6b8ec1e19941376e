Imports System.Runtime.InteropServices

Partial Public Class TextCursor

    Private Delegate Sub DefaultStep(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer())
    ''' <summary>
    ''' Signature of the Describe(item) steps; lookupList and value carry the one-item list and the
    ''' rendered text between steps.
    ''' </summary>
    Private Delegate Function LookupStep(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef lookupList As List(Of IResourceLookup), ByRef value As String, item As IResourceLookup, cursor As TextCursor) As String
    Private Delegate Function ViewStep(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef result As String, cursor As TextCursor, lookups As IList(Of IResourceLookup)) As String

    ''' <summary>
    ''' Only stores the renderer and the template; View_Render copies them into the renderer each
    ''' time Describe runs.
    ''' </summary>
    Public Sub New(renderer As IDescriptor, template As Char())
        Me.Renderer = renderer
        Me.Template = template
    End Sub

    ''' <summary>
    ''' Builds the step table for both Describe methods. An array index is a state number: 2 and 3
    ''' are the lookup steps and 4 and 5 the view steps, so reordering the array changes the meaning
    ''' of every nextState value.
    ''' </summary>
    Private Shared Sub NewStateMachine()
        Dim steps As [Delegate]() = {New DefaultStep(AddressOf Default_), New DefaultStep(AddressOf Default_), New LookupStep(AddressOf Lookup_DescribeAsList), New LookupStep(AddressOf Lookup_Return), New ViewStep(AddressOf View_Render), New ViewStep(AddressOf View_Return)}
        stepHandles = New IntPtr(steps.Length - 1) {}
        For i As Integer = 0 To steps.Length - 1
            ' GCHandle.Alloc keeps each delegate reachable while its handle lives, and ToIntPtr
            ' stores the handle as an IntPtr that FromIntPtr turns back into it.
            stepHandles(i) = GCHandle.ToIntPtr(GCHandle.Alloc(steps(i)))
        Next
    End Sub

    ''' <summary>
    ''' Describes one lookup. State 2 wraps item in a list and renders it through Describe(lookups);
    ''' state 3 returns that text and sets state 0, which ends the loop.
    ''' </summary>
    Public Function Describe(item As IResourceLookup) As String
        Dim nextState As Integer = 2
        Dim reserved As Integer
        Dim states As Integer() = Nothing
        Dim lookupList As List(Of IResourceLookup) = Nothing
        Dim value As String = Nothing
        Dim result As String
        Do
            ' The delegate is cast to LookupStep, so this loop must only reach states that hold
            ' one, or DirectCast throws InvalidCastException.
            result = DirectCast(GCHandle.FromIntPtr(stepHandles(nextState)).Target, LookupStep)(nextState, reserved, states, lookupList, value, item, Me)
        Loop Until nextState = 0
        Return result
    End Function

    ''' <summary>
    ''' Renders the template with lookups. State 4 sets the renderer's template and lookups and
    ''' renders; state 5 returns the text and sets state 0.
    ''' </summary>
    Public Function Describe(lookups As IList(Of IResourceLookup)) As String
        Dim nextState As Integer = 4
        Dim reserved As Integer
        Dim states As Integer() = Nothing
        Dim text As String = Nothing
        Dim result As String
        Do
            ' The loop tests nextState after each step, so the value kept is the last step's;
            ' View_Render returns Nothing, and View_Return's text replaces it.
            result = DirectCast(GCHandle.FromIntPtr(stepHandles(nextState)).Target, ViewStep)(nextState, reserved, states, text, Me, lookups)
        Loop Until nextState = 0
        Return result
    End Function

End Class


Partial Public Module StringOps

    Private Delegate Function SliceStep(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
    Private Delegate Function SearchStep(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
    Private Delegate Function TextStep(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef result As String, chars As Char()) As String

    ''' <summary>
    ''' Builds the step table for Slice, Search and Text, where each index is its state number: 0 to
    ''' 13 are Slice, 14 to 33 are Search, and 34 and 35 are Text. Every nextState value in the
    ''' steps depends on this order.
    ''' </summary>
    Private Sub NewStateMachine()
        Dim steps As [Delegate]() = {
            New SliceStep(AddressOf Slice_CheckSourceNothing), New SliceStep(AddressOf Slice_ThrowNull),
            New SliceStep(AddressOf Slice_CheckStartNegative), New SliceStep(AddressOf Slice_ThrowStartNegative),
            New SliceStep(AddressOf Slice_CheckStartPastEnd), New SliceStep(AddressOf Slice_ThrowStartPastEnd),
            New SliceStep(AddressOf Slice_CheckCountNegative), New SliceStep(AddressOf Slice_ThrowCountNegative),
            New SliceStep(AddressOf Slice_CheckCountTooLong), New SliceStep(AddressOf Slice_ThrowCountTooLong),
            New SliceStep(AddressOf Slice_CheckRange), New SliceStep(AddressOf Slice_ThrowRangePastEnd),
            New SliceStep(AddressOf Slice_Copy), New SliceStep(AddressOf Slice_Return),
            New SearchStep(AddressOf Search_CheckTextNothing), New SearchStep(AddressOf Search_ThrowTextNull),
            New SearchStep(AddressOf Search_CheckPatternNothing), New SearchStep(AddressOf Search_ThrowPatternNull),
            New SearchStep(AddressOf Search_CheckLengths), New SearchStep(AddressOf Search_NotFoundTooLong),
            New SearchStep(AddressOf Search_InitHashes), New SearchStep(AddressOf Search_HashStep),
            New SearchStep(AddressOf Search_CheckHashLoop), New SearchStep(AddressOf Search_StartScan),
            New SearchStep(AddressOf Search_CopyWindow), New SearchStep(AddressOf Search_CompareWindow),
            New SearchStep(AddressOf Search_ClearMatch), New SearchStep(AddressOf Search_Found),
            New SearchStep(AddressOf Search_CheckAtLast), New SearchStep(AddressOf Search_NotFoundAtLast),
            New SearchStep(AddressOf Search_RollHash), New SearchStep(AddressOf Search_CheckPosition),
            New SearchStep(AddressOf Search_NotFoundPastEnd), New SearchStep(AddressOf Search_Return),
            New TextStep(AddressOf Text_FromChars), New TextStep(AddressOf Text_Return)}
        stepHandles = New IntPtr(steps.Length - 1) {}
        For i As Integer = 0 To steps.Length - 1
            stepHandles(i) = GCHandle.ToIntPtr(GCHandle.Alloc(steps(i)))
        Next
    End Sub

    ''' <summary>
    ''' Returns a new array of count characters of source from start, running states 0 to 13. A null
    ''' source throws ArgumentNullException. A negative start or count, a start at or past the end,
    ''' or a range past the end throws ArgumentOutOfRangeException. For example, length 5, start 2
    ''' and count 3 gives source(2) to source(4).
    ''' </summary>
    Public Function Slice(source As Char(), start As Integer, count As Integer) As Char()
        Dim nextState As Integer = 0
        Dim reserved, current As Integer
        Dim states As Integer() = Nothing
        Dim sourceIsNothing, startNegative, startPastEnd, countNegative, countTooLong, rangePastEnd As Boolean
        Dim buffer As Char() = Nothing
        Dim result As Char() = Nothing
        Dim value As Char()
        Do
            ' current keeps the state being run, because the step overwrites nextState; the loop
            ' ends right after state 13 runs.
            current = nextState
            value = DirectCast(GCHandle.FromIntPtr(stepHandles(current)).Target, SliceStep)(nextState, reserved, states, sourceIsNothing, startNegative, startPastEnd, countNegative, countTooLong, rangePastEnd, buffer, result, source, start, count)
        Loop Until current = 13
        Return value
    End Function

    ''' <summary>
    ''' Returns the first index of pattern in text, or -1 if it is absent or longer than text; a
    ''' null argument throws ArgumentNullException. Candidate windows are found by a rolling hash
    ''' and then compared character by character, so a hash collision alone cannot give a false
    ''' match.
    ''' </summary>
    Public Function Search(text As Char(), pattern As Char()) As Integer
        Dim nextState As Integer = 14
        Dim reserved, current, textLength, patternLength, result, highBit, textHash, patternHash, lastIndex, index, position As Integer
        Dim states As Integer() = Nothing
        Dim textIsNothing, patternIsNothing, patternTooLong, matches, atLast, keepGoing As Boolean
        Dim window As Char() = Nothing
        Dim value As Integer
        Do
            current = nextState
            value = DirectCast(GCHandle.FromIntPtr(stepHandles(current)).Target, SearchStep)(nextState, reserved, states, textIsNothing, patternIsNothing, textLength, patternLength, patternTooLong, result, highBit, textHash, patternHash, lastIndex, index, position, window, matches, atLast, keepGoing, text, pattern)
        Loop Until current = 33
        Return value
    End Function

    ''' <summary>
    ''' Makes a String from chars in two steps: state 34 builds it and state 35 returns it.
    ''' </summary>
    Public Function Text(chars As Char()) As String
        Dim nextState As Integer = 34
        Dim reserved, current As Integer
        Dim states As Integer() = Nothing
        Dim result As String = Nothing
        Dim value As String
        Do
            current = nextState
            value = DirectCast(GCHandle.FromIntPtr(stepHandles(current)).Target, TextStep)(nextState, reserved, states, result, chars)
        Loop Until current = 35
        Return value
    End Function

End Module
