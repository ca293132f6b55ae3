' Pascal-style runtime helpers: the shared command-line arguments, a config dictionary, the text
' output and input, and the current I/O system, plus small string and pointer functions.
' PABCSystem_implementation______.__InitModule fills these fields, and __FinalizeModule__ closes
' the streams, so initialization must run before finalization. Converting an object to text goes
' through StructuredObjectToString, which calls back into PointerToString for pointer values.
Imports System.IO

Namespace PABCSystem
    Public Class PABCSystem
        Public Shared CommandLineArgs As String()

        ' Массив для чтения CONFIG-файла
        Public Shared __CONFIG__ As New Dictionary(Of String, Object)()

        Public Shared output As Text
        Public Shared input As Text

        Public Shared CurrentIOSystem As IOSystem

        Public Shared IsConsoleApplication As Boolean

        Public Const __IS_SYSTEM_MODULE As Boolean = True

        Public Shared Function UpperCase(s As String) As String
            Dim result As String = ""
            result = s.ToUpper()
            Return result
        End Function

        ''' <summary>
        ''' FileInfo.Extension keeps the dot, so "a.txt" gives ".txt", and a name with no extension
        ''' gives "".
        ''' </summary>
        Public Shared Function ExtractFileExt(fname As String) As String
            Dim result As String = ""
            Dim f As New FileInfo(fname)
            result = f.Extension
            Return result
        End Function

        ''' <summary>
        ''' Returns a 1-based position: IndexOf gives -1 when subs is absent, so the result is 0.
        ''' For example, Pos("b", "abc") gives 2. An empty or Nothing subs also gives 0.
        ''' </summary>
        Public Shared Function Pos(subs As String, s As String) As Integer
            If subs Is Nothing OrElse subs.Length = 0 Then
                Return 0
            Else
                Return s.IndexOf(subs) + 1
            End If
        End Function

        Public Shared Sub Sleep(ms As Integer)
            System.Threading.Thread.Sleep(ms)
        End Sub

        ''' <summary>
        ''' output and input are created by __InitModule, so this must run after it. Each stream is
        ''' closed only when its writer or reader and base stream exist.
        ''' </summary>
        Public Shared Sub __FinalizeModule__()
            If output.Writer IsNot Nothing AndAlso output.Writer.BaseStream IsNot Nothing Then
                output.Writer.Close()
            End If
            If input.Reader IsNot Nothing AndAlso input.Reader.BaseStream IsNot Nothing Then
                input.Reader.Close()
            End If
        End Sub

        ''' <summary>
        ''' The address a System.Reflection.Pointer holds, in Pascal hex, e.g. "$1A2B". Visual
        ''' Basic cannot take a pointer type, so Pointer.Unbox is called through a small dynamic
        ''' method that returns the address as an IntPtr.
        ''' </summary>
        Public Shared Function PointerToString(o As Object) As String
            ' The dynamic method is built anew on every call and is attached to this module. It
            ' takes the boxed Pointer as an Object and returns its address.
            Dim unbox As New System.Reflection.Emit.DynamicMethod("Unbox", GetType(IntPtr), New Type() {GetType(Object)}, GetType(PABCSystem).Module)
            Dim il As System.Reflection.Emit.ILGenerator = unbox.GetILGenerator()
            il.Emit(System.Reflection.Emit.OpCodes.Ldarg_0)
            il.Emit(System.Reflection.Emit.OpCodes.Call, GetType(System.Reflection.Pointer).GetMethod("Unbox"))
            il.Emit(System.Reflection.Emit.OpCodes.Ret)
            ' ToString("X") writes uppercase hex without leading zeros, so address 6699 gives
            ' "$1A2B".
            Return "$" & CType(unbox.Invoke(Nothing, New Object() {o}), IntPtr).ToString("X")
        End Function

        ''' <summary>
        ''' Starts the structured conversion at depth 0, which allows 50 levels of nesting before
        ''' the output is cut short.
        ''' </summary>
        Public Shared Function _ObjectToString(o As Object) As String
            Dim result As String = ""
            result = PABCSystem_implementation______.PABCSystem_implementation______.StructuredObjectToString(o, 0)
            Return result
        End Function
    End Class
End Namespace
