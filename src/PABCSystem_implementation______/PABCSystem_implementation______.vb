' Starts and stops the Pascal-style runtime and turns values into text. __InitModule copies the
' command-line arguments, picks the UI culture from the config, and creates the I/O system, the
' number format, the random generator, the start time and the two Text objects. read_lexem reads
' one whitespace-delimited token through the current I/O system. StructuredObjectToString prints
' any value recursively, with brackets for sequences and parentheses for records.
Imports System.Text
Imports System.Reflection
Imports System.Runtime.InteropServices

Namespace PABCSystem_implementation______
    Public Class PABCSystem_implementation______
        ''' <summary>
        ''' The fields below are set by __InitModule. They are Nothing or the default until it runs.
        ''' </summary>
        Public Shared rnd As System.Random
        Public Shared NumberFormat As System.Globalization.NumberFormatInfo
        Public Shared StartTime As DateTime
        Public Shared console_alloc As Boolean = False

        <DllImport("kernel32.dll", EntryPoint:="AllocConsole", CharSet:=CharSet.Ansi)>
        Public Shared Function WINAPI_AllocConsole() As UInteger
        End Function

        Public Shared Sub InitializeRuntime()
            __InitModule()
        End Sub

        ''' <summary>
        ''' Element 0 of GetCommandLineArgs is the program path, so it is skipped. For example,
        ''' {"app.exe","a","b"} becomes {"a","b"}, and a lone program path leaves an empty array
        ''' rather than Nothing.
        ''' </summary>
        Public Shared Sub __InitModule()
            ' Сохраняем аргументы командной строки
            Dim a As String() = System.Environment.GetCommandLineArgs()
            If a.Length > 1 Then
                System.Array.Resize(PABCSystem.PABCSystem.CommandLineArgs, a.Length - 1)
                For i As Integer = 1 To a.Length - 1
                    PABCSystem.PABCSystem.CommandLineArgs(i - 1) = a(i)
                Next
            Else
                System.Array.Resize(PABCSystem.PABCSystem.CommandLineArgs, 0)
            End If

            PABCSystem.PABCSystem.CurrentIOSystem = New PABCSystem.IOStandardSystem()

            ' достаём локаль из CONFIG
            Dim localekey As String = "ru-RU"
            Dim localeobj As Object = Nothing
            If PABCSystem.PABCSystem.__CONFIG__.TryGetValue("full_locale", localeobj) Then
                localekey = DirectCast(localeobj, String)
            End If

            ' Only the UI culture changes; the current thread's formatting culture stays as it
            ' was.
            System.Threading.Thread.CurrentThread.CurrentUICulture = System.Globalization.CultureInfo.GetCultureInfo(localekey)

            ' A new NumberFormatInfo starts with invariant settings; only the group separator is
            ' changed, to ".".
            NumberFormat = New System.Globalization.NumberFormatInfo()
            NumberFormat.NumberGroupSeparator = "."

            rnd = New System.Random()

            StartTime = DateTime.Now

            PABCSystem.PABCSystem.output = New PABCSystem.Text()
            PABCSystem.PABCSystem.input = New PABCSystem.Text()

            ' On Unix and macOS, this lets the default trace listener show its assertion dialog.
            If System.Environment.OSVersion.Platform = System.PlatformID.Unix Or System.Environment.OSVersion.Platform = System.PlatformID.MacOSX Then
                For Each traceListener As System.Diagnostics.TraceListener In System.Diagnostics.Trace.Listeners
                    If TypeOf traceListener Is System.Diagnostics.DefaultTraceListener Then
                        TryCast(traceListener, System.Diagnostics.DefaultTraceListener).AssertUiEnabled = True
                    End If
                Next
            End If
        End Sub

        Public Shared Sub FinalizeRuntime()
            PABCSystem.PABCSystem.__FinalizeModule__()
        End Sub

        <System.Security.SecuritySafeCritical>
        Public Shared Sub AllocConsole()
            ' A console is allocated only for a non-console application, off Unix, and when no
            ' "_RedirectIO_SpecialArgs" data is set. The plain And evaluates all three tests.
            ' console_alloc becomes True even when no console is allocated.
            If (Not PABCSystem.PABCSystem.IsConsoleApplication) And (Not (System.Environment.OSVersion.Platform = System.PlatformID.Unix)) And (System.AppDomain.CurrentDomain.GetData("_RedirectIO_SpecialArgs") Is Nothing) Then
                WINAPI_AllocConsole()
            End If
            console_alloc = True
        End Sub

        ''' <summary>
        ''' Skips leading whitespace, then collects characters up to the next whitespace. It stops
        ''' at the peeked character, so the separator is left unread. For input "  12 34" it returns
        ''' "12" and leaves " 34".
        ''' </summary>
        Public Shared Function read_lexem() As String
            Dim result As String = String.Empty
            Dim c As Char

            Do
                c = PABCSystem.PABCSystem.CurrentIOSystem.read_symbol()
            Loop While Char.IsWhiteSpace(c)

            Dim sb As New System.Text.StringBuilder()

            Do
                sb.Append(c)
                ' ChrW(-1) gives Char.MaxValue, so a Peek result of -1 ends the token like
                ' whitespace does.
                c = ChrW(PABCSystem.PABCSystem.CurrentIOSystem.Peek())
                If Char.IsWhiteSpace(c) Or c = Char.MaxValue Then
                    Exit Do
                End If
                c = PABCSystem.PABCSystem.CurrentIOSystem.read_symbol()
            Loop

            result = sb.ToString()
            Return result
        End Function

        ''' <summary>
        ''' The tests run in order, so pointers are caught before the null check and strings are
        ''' caught before IEnumerable. n counts nesting depth.
        ''' </summary>
        Public Shared Function StructuredObjectToString(o As Object, Optional n As Integer = 0) As String
            Dim ToStringUsed As Boolean = False
            Dim RegularToString As Boolean = True
            Dim result As String = ""
            If TypeOf o Is System.Reflection.Pointer Then
                result = PABCSystem.PABCSystem.PointerToString(o)
            ElseIf o Is Nothing Then
                result = "nil"
            ElseIf o.GetType() Is GetType(Double) OrElse (ToStringUsed Or o.GetType() Is GetType(Decimal)) OrElse (ToStringUsed Or o.GetType() Is GetType(Single)) Then
                ' Double, Decimal and Single go through FormatFloatNumber, so a comma decimal mark
                ' from the culture becomes a dot.
                result = FormatFloatNumber(o.ToString())
            ElseIf o.GetType().IsPrimitive OrElse (ToStringUsed Or o.GetType() Is GetType(String)) Then
                result = o.ToString()
            ElseIf TypeOf o Is System.Collections.IEnumerable Then
                Dim sb As New StringBuilder()
                Dim en As System.Collections.IEnumerator = TryCast(o, System.Collections.IEnumerable).GetEnumerator()
                sb.Append("["c)
                If en.MoveNext() Then
                    sb.Append(StructuredObjectToString(en.Current, n + 1))
                End If
                Dim ii As Integer = 1
                ' At most 100 elements are printed; ",..." follows when more are left, e.g. 150
                ' items print 100 then ",...", and exactly 100 print no ",...".
                While (ii < 100) AndAlso en.MoveNext()
                    sb.Append(","c)
                    sb.Append(StructuredObjectToString(en.Current, n + 1))
                    ii += 1
                End While
                If ii >= 100 AndAlso en.MoveNext() Then
                    sb.Append(",...")
                End If
                sb.Append("]"c)
                result = sb.ToString()
            Else
                ' Only a public instance ToString declared by the type itself, with no parameters,
                ' counts. Tuples and KeyValuePair are printed field by field even if they declare
                ' one.
                Dim mi As MethodInfo = o.GetType().GetMethod("ToString", BindingFlags.DeclaredOnly Or BindingFlags.Public Or BindingFlags.Instance, Nothing, New Type() {}, Nothing)
                Dim objid As String = o.GetType().FullName
                Dim isTuple As Boolean = objid.StartsWith("System.Tuple")
                Dim iskv As Boolean = o.GetType().Name.StartsWith("KeyValuePair")
                If mi IsNot Nothing AndAlso (RegularToString And mi.IsVirtual) And Not isTuple And Not iskv Then
                    result = o.ToString()
                Else
                    Dim t As Type = o.GetType()
                    Dim sb As New StringBuilder()
                    sb.Append("("c)
                    ' Beyond depth 50 the members are not visited and the result is "(....)",
                    ' which stops runaway recursion on cyclic objects.
                    If n > 50 Then
                        sb.Append("....")
                    Else
                        ' Each type's members are inserted at index 1, and the walk moves up to
                        ' base types, so base-class members end up first. Within one type,
                        ' properties come before fields. For example, field a = 1 and property P =
                        ' 2 give "(2,1)".
                        While t IsNot GetType(Object)
                            Dim fi As FieldInfo() = t.GetFields(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                            Dim pi As PropertyInfo() = t.GetProperties(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                            For i As Integer = fi.Length - 1 To 0 Step -1
                                sb.Insert(1, StructuredObjectToString(fi(i).GetValue(o), n + 1) & ",")
                            Next
                            For i As Integer = pi.Length - 1 To 0 Step -1
                                sb.Insert(1, StructuredObjectToString(pi(i).GetValue(o, Nothing), n + 1) & ",")
                            Next
                            t = t.BaseType
                        End While
                    End If
                    ' Drops the trailing comma. A type with no public members leaves just "(",
                    ' which becomes "()".
                    If sb.Length > 1 Then
                        sb.Length -= 1
                    End If
                    sb.Append(")"c)
                    result = sb.ToString()
                End If
            End If
            Return result
        End Function

        ''' <summary>
        ''' Replaces every comma, so "3,14" becomes "3.14".
        ''' </summary>
        Public Shared Function FormatFloatNumber(s As String) As String
            Dim result As String = ""
            result = s.Replace(","c, "."c)
            Return result
        End Function
    End Class
End Namespace
