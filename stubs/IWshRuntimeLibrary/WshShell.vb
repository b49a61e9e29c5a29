' Stand-in for the Windows Script Host (IWshRuntimeLibrary, a COM library that is not available
' here). Only the members the program calls are present: WshShell.CreateShortcut and
' IWshShortcut.TargetPath, read from the .lnk file in the [MS-SHLLINK] layout.
Imports System.IO
Imports System.Text

Public Class WshShell
    Public Function CreateShortcut(ByVal PathLink As String) As IWshShortcut
        Dim ext As String = Path.GetExtension(PathLink).ToLowerInvariant()
        If ext <> ".lnk" AndAlso ext <> ".url" Then
            Throw New ArgumentException("The shortcut pathname must end with .lnk or .url.", "PathLink")
        End If
        Return New IWshShortcut(PathLink)
    End Function
End Class

Public Class IWshShortcut
    Private ReadOnly target As String = ""

    Friend Sub New(ByVal PathLink As String)
        If File.Exists(PathLink) Then target = ReadTarget(File.ReadAllBytes(PathLink))
    End Sub

    Public ReadOnly Property TargetPath() As String
        Get
            Return target
        End Get
    End Property

    ' ShellLinkHeader (76 bytes, LinkFlags at 20), then LinkTargetIDList when HasLinkTargetIDList
    ' (bit 0), then LinkInfo when HasLinkInfo (bit 1): LocalBasePath followed by CommonPathSuffix.
    Private Shared Function ReadTarget(ByVal data As Byte()) As String
        If data.Length < 76 OrElse BitConverter.ToInt32(data, 0) <> 76 Then Return ""
        Dim flags As Integer = BitConverter.ToInt32(data, 20)
        Dim pos As Integer = 76
        If (flags And 1) <> 0 Then pos += 2 + BitConverter.ToUInt16(data, pos)
        If (flags And 2) = 0 Then Return ""
        Dim headerSize As Integer = BitConverter.ToInt32(data, pos + 4)
        Dim infoFlags As Integer = BitConverter.ToInt32(data, pos + 8)
        If (infoFlags And 1) = 0 Then Return ""
        If headerSize >= 36 Then
            Return ReadString(data, pos + BitConverter.ToInt32(data, pos + 28), Encoding.Unicode) &
                   ReadString(data, pos + BitConverter.ToInt32(data, pos + 32), Encoding.Unicode)
        End If
        Return ReadString(data, pos + BitConverter.ToInt32(data, pos + 16), Encoding.Default) &
               ReadString(data, pos + BitConverter.ToInt32(data, pos + 24), Encoding.Default)
    End Function

    ' A NULL-terminated string: one zero byte ends an ANSI string, two a Unicode one.
    Private Shared Function ReadString(ByVal data As Byte(), ByVal start As Integer, ByVal enc As Encoding) As String
        Dim width As Integer = If(TypeOf enc Is UnicodeEncoding, 2, 1)
        Dim finish As Integer = start
        While finish + width <= data.Length AndAlso (data(finish) <> 0 OrElse (width = 2 AndAlso data(finish + 1) <> 0))
            finish += width
        End While
        Return enc.GetString(data, start, finish - start)
    End Function
End Class
