' Holds shared state for a cleaning unit: the paths of cache, cookie, recent, history, dump,
' temporary, crash and recycle-bin folders, a start flag, a worker thread and a file list. It also
' declares SHEmptyRecycleBin, with its flag enumeration, to empty the recycle bin.
Imports System.Runtime.InteropServices

Namespace RalviVan
    Public Class RalviVan
        Public Shared InternetCacheDir As String = ""
        Public Shared CookiesDir As String = ""
        Public Shared RecentDir As String = ""
        Public Shared HistoryDir As String = ""
        Public Shared MiniDumpDir As String = ""
        Public Shared Temp1 As String = ""
        Public Shared Temp2 As String = ""
        Public Shared Temp3 As String = ""
        Public Shared CrashesDir As String = ""
        Public Shared RecycleBinDir As String = ""
        Public Shared RecyclerDir As String = ""
        Public Shared StartClean As Boolean = False
        Public Shared thread1 As System.Threading.Thread
        ''' <summary>
        ''' An untyped ArrayList, so any object can be added and items must be cast when read.
        ''' </summary>
        Public Shared ArrayListFiles As New ArrayList
    End Class

    ''' <summary>
    ''' SHEmptyRecycleBin flags; SHERB_NOCONFIRMATION empties the bins without asking.
    ''' </summary>
    Public Enum RecycleFlag As Integer
        SHERB_NOCONFIRMATION = &H1
    End Enum
End Namespace

Namespace RalviVan_implementation______
    Public Class RalviVan_implementation______
        ''' <summary>
        ''' A root path of Nothing empties the recycle bins of all drives. The call returns an
        ''' HRESULT, which is 0 on success.
        ''' </summary>
        <DllImport("Shell32.dll", EntryPoint:="SHEmptyRecycleBin", CharSet:=CharSet.Ansi)>
        Public Shared Function SHEmptyRecycleBin(hwnd As IntPtr, pszRootPath As String, dwFlags As RalviVan.RecycleFlag) As Integer
        End Function
    End Class
End Namespace
