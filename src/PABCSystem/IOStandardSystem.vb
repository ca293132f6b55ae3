Imports System.Text

Namespace PABCSystem
''' <summary>
''' Console input with a one-symbol lookahead. A state of 1 means PeekedSymbol holds a symbol that
''' has been read from the console but not yet consumed.
''' </summary>
Public Class IOStandardSystem
    Inherits IOSystem
    Friend state As Integer
    Friend PeekedSymbol As Integer
    ''' <summary>
    ''' This drops the lookahead without reading anything. PeekedSymbol keeps its value but is
    ''' ignored until the next Peek.
    ''' </summary>
    Public Sub ResetPeekState()
        state = 0
    End Sub
    ''' <summary>
    ''' Читает один символ из указанного потока ввода
    ''' </summary>
    Public Overrides Function Peek() As Integer
        ' The console is allocated on first use, before any Console call.
        If Not PABCSystem_implementation______.PABCSystem_implementation______.console_alloc Then PABCSystem_implementation______.PABCSystem_implementation______.AllocConsole()
        ' Repeated Peek calls return the same symbol and consume no further input until
        ' read_symbol runs.
        If state = 1 Then
            Return PeekedSymbol
        Else
            state = 1
            PeekedSymbol = Convert.ToInt32(Console.Read())
            Return PeekedSymbol
        End If
    End Function
    ''' <summary>
    ''' Читает один символ из указанного потока ввода
    ''' </summary>
    Public Overrides Function read_symbol() As Char
        If Not PABCSystem_implementation______.PABCSystem_implementation______.console_alloc Then PABCSystem_implementation______.PABCSystem_implementation______.AllocConsole()
        Dim res As Char
        ' Consuming the peeked symbol clears state, so the next read goes to the console again.
        If state = 1 Then
            state = 0
            res = ChrW(PeekedSymbol)
            PeekedSymbol = -1
        Else
            res = ChrW(Console.Read())
        End If
        Return res
    End Function
    ''' <summary>
    ''' Читает одно целое число из указанного потока ввода
    ''' </summary>
    Public Overridable Sub Read(ByRef x As Integer)
        ' read_lexem supplies the next token. Convert throws on non-numeric text and on
        ' out-of-range values, for example "300" for a Byte.
        x = Convert.ToInt32(PABCSystem_implementation______.PABCSystem_implementation______.read_lexem())
    End Sub
    ''' <summary>
    ''' Читает одно вещественное число из указанного потока ввода
    ''' </summary>
    Public Overridable Sub Read(ByRef x As Double)
        ' Parsing uses the runtime's NumberFormat rather than the current culture, so the decimal
        ' separator does not follow the user's locale.
        x = Convert.ToDouble(PABCSystem_implementation______.PABCSystem_implementation______.read_lexem(), PABCSystem_implementation______.PABCSystem_implementation______.NumberFormat)
    End Sub
    ''' <summary>
    ''' Читает одиночный символ из указанного потока ввода
    ''' </summary>
    Public Overridable Sub Read(ByRef x As Char)
        x = PABCSystem.CurrentIOSystem.read_symbol()
    End Sub
    ''' <summary>
    ''' Читает строку из указанного потока ввода
    ''' </summary>
    Public Overridable Sub Read(ByRef x As String)
        Dim sb As StringBuilder = New StringBuilder()
        Dim ch As Char = ChrW(Me.Peek())
        ' This reads up to, but not including, CR, LF or the end of input (a Peek of -1, which
        ' ChrW makes Char.MaxValue). The line break stays in the lookahead, so a following readln
        ' consumes it. An empty line gives "".
        While ch <> Convert.ToChar(13) And ch <> Convert.ToChar(10) And ch <> Char.MaxValue
            ch = Me.read_symbol()
            If ch <> Convert.ToChar(13) And ch <> Convert.ToChar(10) Then
                sb.Append(ch)
            End If
            ch = ChrW(Me.Peek())
        End While
        x = sb.ToString()
    End Sub
    ''' <summary>
    ''' Читает одно беззнаковое целое число размером 8 бит из указанного потока ввода
    ''' </summary>
    Public Overridable Sub Read(ByRef x As Byte)
        x = Convert.ToByte(PABCSystem_implementation______.PABCSystem_implementation______.read_lexem())
    End Sub
    ''' <summary>
    ''' Читает одно знаковое целое число размерос 8 бит из указанного потока ввода
    ''' </summary>
    Public Overridable Sub Read(ByRef x As SByte)
        x = Convert.ToSByte(PABCSystem_implementation______.PABCSystem_implementation______.read_lexem())
    End Sub
    ''' <summary>
    ''' Читает одно целое число размером 16 бит из указанного потока ввода
    ''' </summary>
    Public Overridable Sub Read(ByRef x As Short)
        x = Convert.ToInt16(PABCSystem_implementation______.PABCSystem_implementation______.read_lexem())
    End Sub
    ''' <summary>
    ''' Читает одно беззнаковое целое число размером 16 бит из указанного потока ввода
    ''' </summary>
    Public Overridable Sub Read(ByRef x As UShort)
        x = Convert.ToUInt16(PABCSystem_implementation______.PABCSystem_implementation______.read_lexem())
    End Sub
    ''' <summary>
    ''' Читает одно беззнаковое целое число размером 32 бита из указанного потока ввода
    ''' </summary>
    Public Overridable Sub Read(ByRef x As UInteger)
        x = Convert.ToUInt32(PABCSystem_implementation______.PABCSystem_implementation______.read_lexem())
    End Sub
    ''' <summary>
    ''' Читает одно целое число размером 64 бита из указанного потока ввода
    ''' </summary>
    Public Overridable Sub Read(ByRef x As Long)
        x = Convert.ToInt64(PABCSystem_implementation______.PABCSystem_implementation______.read_lexem())
    End Sub
    ''' <summary>
    ''' Читает одно беззнаковое целое число размером 64 бита из указанного потока ввода
    ''' </summary>
    Public Overridable Sub Read(ByRef x As ULong)
        x = Convert.ToUInt64(PABCSystem_implementation______.PABCSystem_implementation______.read_lexem())
    End Sub
    ''' <summary>
    ''' Читает одно вещественное число в одинарной точности из указанного потока ввода
    ''' </summary>
    Public Overridable Sub Read(ByRef x As Single)
        x = Convert.ToSingle(PABCSystem_implementation______.PABCSystem_implementation______.read_lexem(), PABCSystem_implementation______.PABCSystem_implementation______.NumberFormat)
    End Sub
    ''' <summary>
    ''' Читает одно булевское значение из указанного потока ввода
    ''' </summary>
    Public Overridable Sub Read(ByRef x As Boolean)
        ' Input is lowercased, so "TRUE" and "True" are accepted. Any other token throws a
        ' FormatException.
        Dim s As String = PABCSystem_implementation______.PABCSystem_implementation______.read_lexem().ToLower()
        If (s = "true") Then
            x = True
        Else
            If (s = "false") Then
                x = False
            Else
                Throw New FormatException("Входная строка имела неверный формат")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Проматывает до конца строки
    ''' </summary>
    Public Overridable Sub readln()
        ' This discards everything through LF, or to the end of input. On CRLF input the CR is
        ' consumed along the way.
        While PABCSystem.CurrentIOSystem.Peek() <> -1 AndAlso PABCSystem.CurrentIOSystem.read_symbol() <> ControlChars.Lf
        End While
    End Sub
    ''' <summary>
    ''' Выводит значение в указанный поток вывода
    ''' </summary>
    Public Overridable Sub write(ByVal obj As Object)
        If Not PABCSystem_implementation______.PABCSystem_implementation______.console_alloc Then PABCSystem_implementation______.PABCSystem_implementation______.AllocConsole()
        Console.Write(PABCSystem._ObjectToString(obj))
    End Sub
    ''' <summary>
    '''  Выводит символ перевода строки в указанный поток вывода
    ''' </summary>
    Public Overridable Sub writeln()
        If Not PABCSystem_implementation______.PABCSystem_implementation______.console_alloc Then PABCSystem_implementation______.PABCSystem_implementation______.AllocConsole()
        Console.WriteLine()
        ' The newline is also sent to debug listeners.
        Debug.WriteLine("")
    End Sub
End Class

End Namespace
