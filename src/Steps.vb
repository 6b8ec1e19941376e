Partial Public Class TextCursor
    ''' <summary>
    ''' The renderer that View_Render configures and calls; only the constructor sets it.
    ''' </summary>
    Private ReadOnly Renderer As IDescriptor
    ''' <summary>
    ''' The template characters handed to the renderer on every render.
    ''' </summary>
    Private Template() As Char

    ''' <summary>
    ''' GCHandle IntPtrs of the step delegates, indexed by state number. NewStateMachine fills them
    ''' once from the shared constructor, and every instance shares them.
    ''' </summary>
    Private Shared stepHandles() As IntPtr

    ''' <summary>
    ''' State 5: hands back the text that View_Render stored in result, and sets state 0 so the
    ''' Describe loop ends.
    ''' </summary>
    Private Shared Function View_Return(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef result As String, cursor As TextCursor, lookups As IList(Of IResourceLookup)) As String
        Dim text As String = result
        nextState = 0
        Return text
    End Function

    ''' <summary>
    ''' State 4: copies this cursor's template and the given lookups into the renderer, renders,
    ''' stores the text in result, and moves to state 5.
    ''' </summary>
    Private Shared Function View_Render(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef result As String, cursor As TextCursor, lookups As IList(Of IResourceLookup)) As String
        cursor.Renderer.Template = cursor.Template
        ' Set on every call, so Render sees the lookups passed to this Describe call and not those
        ' of an earlier one.
        cursor.Renderer.Lookups = lookups

        ' Render works from the template and lookups just assigned, so both assignments must come
        ' before it.
        Dim str As String = cursor.Renderer.Render()
        ' Stored through the ByRef argument so that View_Return, the next step, can return it.
        result = str

        nextState = 5
    End Function

    Public WriteOnly Property Title As String
        Set(value As String)
        End Set
    End Property

    ''' <summary>
    ''' Sets state 0, the value on which both Describe loops stop; table slots 0 and 1 hold this
    ''' step.
    ''' </summary>
    Private Shared Sub Default_(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer())
        nextState = 0
    End Sub

    ''' <summary>
    ''' State 3: returns the text stored by Lookup_DescribeAsList and sets state 0 to end
    ''' Describe(item).
    ''' </summary>
    Private Shared Function Lookup_Return(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef lookupList As List(Of IResourceLookup), ByRef value As String, item As IResourceLookup, cursor As TextCursor) As String
        Dim s As String = value
        nextState = 0
        Return s
    End Function

    ''' <summary>
    ''' State 2: puts item into a new one-element list and renders it through Describe(lookups),
    ''' which runs its own loop over states 4 and 5 with its own local variables. It then stores the
    ''' text in value and moves to state 3.
    ''' </summary>
    Private Shared Function Lookup_DescribeAsList(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef lookupList As List(Of IResourceLookup), ByRef value As String, item As IResourceLookup, cursor As TextCursor) As String
        ' A fresh list on every call, so each description renders with its own item only.
        Dim list As List(Of IResourceLookup) = New List(Of IResourceLookup)()
        lookupList = list
        lookupList.Add(item)
        Dim s As String = cursor.Describe(lookupList)
        ' value is ByRef, so the text reaches Lookup_Return through Describe(item)'s local
        ' variable.
        value = s

        nextState = 3
    End Function

    ''' <summary>
    ''' Runs once before the class is first used, so stepHandles is filled before any Describe call
    ''' reads it.
    ''' </summary>
    Shared Sub New()
        NewStateMachine()
    End Sub
End Class


Partial Public Module StringOps

    ''' <summary>
    ''' Step delegate handles indexed by state number, filled by NewStateMachine when the module is
    ''' first used.
    ''' </summary>
    Private stepHandles As IntPtr()

    ''' <summary>
    ''' State 15: reached when text is null. The exception ends Search's dispatch loop and reaches
    ''' Search's caller.
    ''' </summary>
    Private Function Search_ThrowTextNull(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Throw New ArgumentNullException(Base64Decoder.DecodeBase64(""), Base64Decoder.DecodeBase64(""))
    End Function

    ''' <summary>
    ''' State 24: copies the patternLength characters at position into window, then compares the
    ''' hashes. Different hashes go to state 26, since no match is possible, and equal ones go to
    ''' state 25 for a character check. With text "abcab", pattern "ab" and position 3, the window
    ''' is "ab".
    ''' </summary>
    Private Function Search_CopyWindow(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim copy As Char() = New Char(patternLength - 1) {}
        window = copy
        ' The fit test in state 31 or 30 ran before this, so all patternLength characters from
        ' position exist.
        Array.Copy(text, position, window, 0, patternLength)

        nextState = If(textHash <> patternHash, 26, 25)
    End Function

    ''' <summary>
    ''' State 6: a negative count goes to state 7, which throws; any other count goes to state 8.
    ''' </summary>
    Private Function Slice_CheckCountNegative(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Dim check As Boolean = count < 0
        countNegative = check

        nextState = If(countNegative, 7, 8)
    End Function

    ''' <summary>
    ''' State 4: a start at or past the end goes to state 5, which throws; otherwise it goes to
    ''' state 6. A start equal to source.Length is therefore rejected even for a count of 0, and an
    ''' empty source always fails here.
    ''' </summary>
    Private Function Slice_CheckStartPastEnd(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Dim check As Boolean = start >= source.Length
        startPastEnd = check

        nextState = If(startPastEnd, 5, 6)
    End Function

    ''' <summary>
    ''' State 26: after a hash mismatch it records that there is no match, and since matches is
    ''' False here it goes on to state 28.
    ''' </summary>
    Private Function Search_ClearMatch(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim check As Boolean = False
        matches = check

        nextState = If(matches, 27, 28)
    End Function

    ''' <summary>
    ''' State 31: tests whether a window of patternLength still fits from position. If it does, the
    ''' window is copied (state 24); if not, the result is not found (state 32). With text length 5
    ''' and pattern length 2, positions 0 to 3 pass.
    ''' </summary>
    Private Function Search_CheckPosition(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim check As Boolean = position <= textLength - patternLength
        keepGoing = check

        nextState = If(keepGoing, 24, 32)
    End Function

    ''' <summary>
    ''' State 3: start was negative.
    ''' </summary>
    Private Function Slice_ThrowStartNegative(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Throw New ArgumentOutOfRangeException(Base64Decoder.DecodeBase64(""), Base64Decoder.DecodeBase64(""))
    End Function

    ''' <summary>
    ''' State 2: a negative start goes to state 3, which throws; otherwise it goes to state 4.
    ''' </summary>
    Private Function Slice_CheckStartNegative(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Dim check As Boolean = start < 0
        startNegative = check

        nextState = If(startNegative, 3, 4)
    End Function

    ''' <summary>
    ''' State 5: start is at or past the end of source.
    ''' </summary>
    Private Function Slice_ThrowStartPastEnd(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Throw New ArgumentOutOfRangeException(Base64Decoder.DecodeBase64(""), Base64Decoder.DecodeBase64(""))
    End Function

    ''' <summary>
    ''' State 20: prepares hashing. highBit is 1 shifted left by patternLength - 1, the factor by
    ''' which the first character's code has been doubled once the whole window is hashed, so state
    ''' 30 can take that character back out. For a 3-character pattern it is 4, and beyond 32
    ''' characters it is 0. Both hashes start at 0, and index runs from 0 to lastIndex, which is
    ''' patternLength - 1.
    ''' </summary>
    Private Function Search_InitHashes(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim bit As Integer = If(patternLength > 32, 0, 1 << (patternLength - 1))
        highBit = bit
        Dim hash1 As Integer = 0
        textHash = hash1
        Dim hash2 As Integer = 0
        patternHash = hash2
        Dim last As Integer = patternLength - 1
        lastIndex = last
        Dim first As Integer = 0
        index = first
        nextState = 22
    End Function

    ''' <summary>
    ''' State 22: hashes the next character while index &lt;= lastIndex (state 21), and otherwise
    ''' starts the scan (state 23). An empty pattern goes straight to the scan.
    ''' </summary>
    Private Function Search_CheckHashLoop(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        nextState = If(index <= lastIndex, 21, 23)
    End Function

    ''' <summary>
    ''' State 19: a pattern longer than the text cannot occur, so result is -1 and state 33 returns
    ''' it.
    ''' </summary>
    Private Function Search_NotFoundTooLong(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim s As Integer = -1
        result = s
        nextState = 33
    End Function

    ''' <summary>
    ''' State 7: count was negative.
    ''' </summary>
    Private Function Slice_ThrowCountNegative(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Throw New ArgumentOutOfRangeException(Base64Decoder.DecodeBase64(""), Base64Decoder.DecodeBase64(""))
    End Function

    ''' <summary>
    ''' State 27: the window matched character by character, so its start position is the answer,
    ''' which state 33 returns.
    ''' </summary>
    Private Function Search_Found(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim s As Integer = position
        result = s
        nextState = 33
    End Function

    ''' <summary>
    ''' State 9: count exceeds the source length.
    ''' </summary>
    Private Function Slice_ThrowCountTooLong(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Throw New ArgumentOutOfRangeException(Base64Decoder.DecodeBase64(""), Base64Decoder.DecodeBase64(""))
    End Function

    ''' <summary>
    ''' State 17: pattern is null.
    ''' </summary>
    Private Function Search_ThrowPatternNull(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Throw New ArgumentNullException(Base64Decoder.DecodeBase64(""), Base64Decoder.DecodeBase64(""))
    End Function

    ''' <summary>
    ''' State 16: a null pattern goes to state 17, which throws; otherwise it goes to state 18.
    ''' </summary>
    Private Function Search_CheckPatternNothing(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim check As Boolean = pattern Is Nothing
        patternIsNothing = check

        nextState = If(patternIsNothing, 17, 18)
    End Function

    ''' <summary>
    ''' State 21: doubles each hash and adds the code of character index of text and of pattern,
    ''' then advances index. After the loop, each hash weights character i by 2^(patternLength-1-i).
    ''' For "ab" the hash is (0*2+97)*2+98 = 292.
    ''' </summary>
    Private Function Search_HashStep(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim hash1 As Integer = (textHash << 1) + AscW(text(index))
        textHash = hash1
        Dim hash2 As Integer = (patternHash << 1) + AscW(pattern(index))
        patternHash = hash2
        Dim following As Integer = index + 1
        index = following

        ' This is the same test as in state 22, so the loop continues from here without passing
        ' back through it.
        nextState = If(index <= lastIndex, 21, 23)
    End Function

    ''' <summary>
    ''' State 30: slides the window one place to the right. It removes the leading character's
    ''' weighted code, doubles the hash, and adds the character entering at position +
    ''' patternLength, then advances position and tests the fit as state 31 does. For text "abc" and
    ''' pattern length 2, 292 for "ab" minus 97*2 is 98; doubled that is 196, and adding 99 gives
    ''' 295, the hash of "bc".
    ''' </summary>
    Private Function Search_RollHash(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        ' position + patternLength is in range, because state 28 sends control here only when
        ' position is short of the last start.
        Dim hash As Integer = ((textHash - AscW(text(position)) * highBit) << 1) + AscW(text(position + patternLength))
        textHash = hash
        Dim following As Integer = position + 1
        position = following
        Dim check As Boolean = position <= textLength - patternLength
        keepGoing = check

        nextState = If(keepGoing, 24, 32)
    End Function

    ''' <summary>
    ''' State 8: a count over the source length goes to state 9, which throws; otherwise it goes to
    ''' state 10.
    ''' </summary>
    Private Function Slice_CheckCountTooLong(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Dim check As Boolean = count > source.Length
        countTooLong = check

        nextState = If(countTooLong, 9, 10)
    End Function

    ''' <summary>
    ''' State 12: all checks have passed, so start + count &lt;= source.Length and the copy stays
    ''' inside source. The new buffer becomes the result, and state 13 returns it. A count of 0
    ''' gives an empty array.
    ''' </summary>
    Private Function Slice_Copy(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Dim copy As Char() = New Char(count - 1) {}
        buffer = copy
        ' Copies source(start) through source(start + count - 1).
        Array.Copy(source, start, buffer, 0, count)
        Dim sliced As Char() = buffer
        result = sliced
        nextState = 13
    End Function

    ''' <summary>
    ''' State 29: the last possible window did not match, so the pattern does not occur.
    ''' </summary>
    Private Function Search_NotFoundAtLast(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim s As Integer = -1
        result = s
        nextState = 33
    End Function

    ''' <summary>
    ''' State 32: position has passed the last window start; reached when the fit test in state 31
    ''' or 30 fails.
    ''' </summary>
    Private Function Search_NotFoundPastEnd(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim s As Integer = -1
        result = s
        nextState = 33
    End Function

    ''' <summary>
    ''' State 1: source is null.
    ''' </summary>
    Private Function Slice_ThrowNull(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Throw New ArgumentNullException(Base64Decoder.DecodeBase64(""), Base64Decoder.DecodeBase64(""))
    End Function

    ''' <summary>
    ''' State 34: builds the string from chars and moves to state 35 to return it. A null array
    ''' gives an empty string.
    ''' </summary>
    Private Function Text_FromChars(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef result As String, chars As Char()) As String
        Dim str As String = New String(chars)
        result = str
        nextState = 35
    End Function

    ''' <summary>
    ''' State 25: the hashes matched, so it compares window and pattern as strings to rule out a
    ''' collision. A match goes to state 27; otherwise it goes on to state 28.
    ''' </summary>
    Private Function Search_CompareWindow(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim same As Boolean = (New String(window) = New String(pattern))
        matches = same

        nextState = If(matches, 27, 28)
    End Function

    ''' <summary>
    ''' State 0, the first Slice step: a null source goes to state 1, which throws; otherwise it
    ''' goes to state 2. This check must come first, because the later checks read source.Length.
    ''' </summary>
    Private Function Slice_CheckSourceNothing(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Dim check As Boolean = source Is Nothing
        sourceIsNothing = check

        nextState = If(sourceIsNothing, 1, 2)
    End Function

    ''' <summary>
    ''' State 13: returns the copied array. Slice's loop ends once this state has run, so the
    ''' nextState it sets is never followed.
    ''' </summary>
    Private Function Slice_Return(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Dim sliced As Char() = result
        nextState = 15
        Return sliced
    End Function

    ''' <summary>
    ''' State 14, the first Search step: null text goes to state 15, which throws; otherwise it goes
    ''' to state 16.
    ''' </summary>
    Private Function Search_CheckTextNothing(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim check As Boolean = text Is Nothing
        textIsNothing = check

        nextState = If(textIsNothing, 15, 16)
    End Function

    ''' <summary>
    ''' State 18: records both lengths for later steps. A pattern longer than the text goes to state
    ''' 19 (not found); otherwise it goes to state 20 to start hashing.
    ''' </summary>
    Private Function Search_CheckLengths(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim length1 As Integer = text.Length
        textLength = length1
        Dim length2 As Integer = pattern.Length
        patternLength = length2
        ' Equal lengths pass, leaving exactly one window, at position 0.
        Dim check As Boolean = patternLength > textLength
        patternTooLong = check

        nextState = If(patternTooLong, 19, 20)
    End Function

    ''' <summary>
    ''' State 33: returns the index or the -1 stored by earlier steps; Search's loop ends once it
    ''' has run.
    ''' </summary>
    Private Function Search_Return(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim found As Integer = result
        nextState = 0
        Return found
    End Function

    ''' <summary>
    ''' State 23: once both starting hashes are built, the scan begins at position 0 and goes to the
    ''' fit check in state 31.
    ''' </summary>
    Private Function Search_StartScan(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim first As Integer = 0
        position = first
        nextState = 31
    End Function

    ''' <summary>
    ''' State 11: start + count runs past the end of source.
    ''' </summary>
    Private Function Slice_ThrowRangePastEnd(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Throw New ArgumentOutOfRangeException(Base64Decoder.DecodeBase64(""), Base64Decoder.DecodeBase64(""))
    End Function

    ''' <summary>
    ''' State 35: returns the string built by state 34; Text's loop ends after it.
    ''' </summary>
    Private Function Text_Return(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef result As String, chars As Char()) As String
        Dim str As String = result
        nextState = 0
        Return str
    End Function

    ''' <summary>
    ''' State 28: if position is the last start, textLength - patternLength, no window is left
    ''' (state 29); otherwise the hash rolls forward (state 30). With text length 5 and pattern
    ''' length 2, the last start is 3.
    ''' </summary>
    Private Function Search_CheckAtLast(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef textIsNothing As Boolean, ByRef patternIsNothing As Boolean, ByRef textLength As Integer, ByRef patternLength As Integer, ByRef patternTooLong As Boolean, ByRef result As Integer, ByRef highBit As Integer, ByRef textHash As Integer, ByRef patternHash As Integer, ByRef lastIndex As Integer, ByRef index As Integer, ByRef position As Integer, ByRef window As Char(), ByRef matches As Boolean, ByRef atLast As Boolean, ByRef keepGoing As Boolean, text As Char(), pattern As Char()) As Integer
        Dim check As Boolean = position = textLength - patternLength
        atLast = check

        nextState = If(atLast, 29, 30)
    End Function

    ''' <summary>
    ''' State 10: start + count past source.Length goes to state 11, which throws; otherwise the
    ''' copy runs in state 12. On a 5-character source, start 3 with count 2 copies, and start 3
    ''' with count 3 throws.
    ''' </summary>
    Private Function Slice_CheckRange(ByRef nextState As Integer, ByRef reserved As Integer, ByRef states As Integer(), ByRef sourceIsNothing As Boolean, ByRef startNegative As Boolean, ByRef startPastEnd As Boolean, ByRef countNegative As Boolean, ByRef countTooLong As Boolean, ByRef rangePastEnd As Boolean, ByRef buffer As Char(), ByRef result As Char(), source As Char(), start As Integer, count As Integer) As Char()
        Dim check As Boolean = start + count > source.Length
        rangePastEnd = check

        nextState = If(rangePastEnd, 11, 12)
    End Function

    ''' <summary>
    ''' A module's Sub New is shared and runs once before the module is first used, so the step
    ''' table exists before Slice, Search or Text reads it.
    ''' </summary>
    Sub New()
        NewStateMachine()
    End Sub
End Module
