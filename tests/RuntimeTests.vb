Imports System.Reflection


''' <summary>The PABCSystem runtime that the program starts with.</summary>
Public Class RuntimeTests

    ''' <summary>The runtime started on this console input, as the program starts it.</summary>
    Private Shared Function Started(input As String) As PABCSystem.IOStandardSystem
        ' Console.SetIn comes before InitializeRuntime so that the runtime's standard IO reads the
        ' given string. Each test starts the runtime again with its own input. The cast expects
        ' CurrentIOSystem to be an IOStandardSystem and throws InvalidCastException otherwise.
        Console.SetIn(New StringReader(input))
        PABCSystem_implementation______.PABCSystem_implementation______.InitializeRuntime()
        Return CType(PABCSystem.PABCSystem.CurrentIOSystem, PABCSystem.IOStandardSystem)
    End Function

    <Fact>
    Public Sub ReadsNumbersBooleansCharsAndLinesFromTheConsole()
        ' Traced: "42" goes to i, "-7" to l, "3.25" to d and "TRUE" to b. The char reads take the
        ' space after TRUE and then "x", so unlike the number reads they skip no blanks. The
        ' string read takes " rest of line" up to the line feed, readln moves past it, and the
        ' last read gets "next line".
        Dim io As PABCSystem.IOStandardSystem = Started("42 -7 3.25 TRUE x rest of line" & vbLf & "next line" & vbLf)
        Dim i As Integer, l As Long, d As Double, b As Boolean, gap As Char, c As Char, rest As String = "", nextLine As String = ""
        io.Read(i)
        io.Read(l)
        io.Read(d)
        io.Read(b)
        io.Read(gap)
        io.Read(c)
        io.Read(rest)
        io.readln()
        io.Read(nextLine)
        Assert.Equal(42, i)
        Assert.Equal(-7L, l)
        Assert.Equal(3.25, d)
        Assert.True(b)
        Assert.Equal({" "c, "x"c}, {gap, c})
        Assert.Equal(" rest of line", rest)
        Assert.Equal("next line", nextLine)
    End Sub

    <Fact>
    Public Sub ReadingALineStopsAtTheEndOfInput()
        ' The input has no closing line feed.
        Dim io As PABCSystem.IOStandardSystem = Started("last line")
        ' after starts as "x", so its final "" shows that the read at the end of input did assign
        ' a value.
        Dim line As String = "", after As String = "x"
        ' Reading at the end of input once went on for good: the wait for it is bounded.
        Dim reader As New Threading.Thread(Sub()
                                               io.Read(line)
                                               io.readln()
                                               io.Read(after)
                                           End Sub) With {.IsBackground = True}
        reader.Start()
        Assert.True(reader.Join(10000), "reading did not stop at the end of input")
        Assert.Equal("last line", line)
        Assert.Equal("", after)
    End Sub

    <Fact>
    Public Sub BooleanOtherThanTrueOrFalseIsAFormatError()
        Dim io As PABCSystem.IOStandardSystem = Started("maybe")
        ' Only true or false is accepted here; the Boolean passed in is a throwaway, since the
        ' read is expected to throw before it stores anything.
        Assert.Throws(Of FormatException)(Sub() io.Read(New Boolean))
    End Sub

    <Fact>
    Public Sub WritesValuesInTheirRuntimeForms()
        Dim io As PABCSystem.IOStandardSystem = Started("")
        Dim written As New StringWriter()
        Dim console As TextWriter = System.Console.Out
        ' Console.Out is swapped to capture what the runtime writes. It is restored before the
        ' asserts run.
        System.Console.SetOut(written)
        io.write(Nothing)
        io.writeln()
        io.write(2.5)
        System.Console.SetOut(console)
        ' Nothing is written as "nil", writeln as Environment.NewLine, and 2.5 as "2.5".
        Assert.Equal("nil" & Environment.NewLine & "2.5", written.ToString())
        Assert.Equal("[1,2,3]", PABCSystem.PABCSystem._ObjectToString(New List(Of Integer) From {1, 2, 3}))
        ' The 150 numbers are cut after the 100th, so the text ends ",99,100,...]".
        Assert.EndsWith(",99,100,...]", PABCSystem.PABCSystem._ObjectToString(Enumerable.Range(1, 150).ToList()))
        Assert.Equal("(1,a)", PABCSystem.PABCSystem._ObjectToString(Tuple.Create(1, "a")))
        ' Pointer.Box makes a boxed int* at address &H1A2B, which is written as "$" followed by
        ' its hex digits.
        Dim pointer As Object = GetType(Pointer).GetMethod("Box").Invoke(Nothing, New Object() {New IntPtr(&H1A2B), GetType(Integer).MakePointerType()})
        Assert.Equal("$1A2B", PABCSystem.PABCSystem._ObjectToString(pointer))
        ' Pos counts from 1: "b" in "abc" is at 2.
        Assert.Equal(2, PABCSystem.PABCSystem.Pos("b", "abc"))
        Assert.Equal("ABC", PABCSystem.PABCSystem.UpperCase("abc"))
        Assert.Equal(".txt", PABCSystem.PABCSystem.ExtractFileExt("notes.txt"))
    End Sub
End Class
