Imports System.IO
Imports OpenNETCF.IO.Serial

''' <summary>
''' A profile: one file, AppLocation() &amp; ProfilePath &amp; ConfigPath, with one Name=Value line per
''' setting. Values are kept as text and turned into their type when read, so a value that cannot be
''' read throws InvalidCastException.
''' </summary>
Public Class Settings
    ''' <summary>
    ''' File name of the profile, appended to AppLocation() and ProfilePath, so it must be set
    ''' before Update or settings() is called.
    ''' </summary>
    Public ConfigPath As String
    ''' <summary>
    ''' Every setting is held as text under its exact name. Update writes them in this dictionary's
    ''' order, and settings() refills it.
    ''' </summary>
    Private ReadOnly Values As New Dictionary(Of String, String)

    ''' <summary>
    ''' Writes the profile.
    ''' </summary>
    Public Sub Update()
        ' This StreamWriter overload overwrites the file, or creates it, so the profile on disk
        ' afterwards holds only what Values holds now.
        Dim objWriter As New StreamWriter(AppLocation() & ProfilePath & ConfigPath)
        For Each setting As KeyValuePair(Of String, String) In Values
            ' settings() splits each line at its first "=", so a name must not contain "=" but a
            ' value may: the line Prefix=a=b reads back as name Prefix and value a=b.
            objWriter.WriteLine(setting.Key & "=" & setting.Value)
        Next
        objWriter.Close()
    End Sub

    ''' <summary>
    ''' Reads the profile.
    ''' </summary>
    Public Sub settings()
        ' Values is emptied first so that a name missing from the file no longer keeps an old
        ' value; reading that name afterwards gives Nothing.
        Values.Clear()
        ' A missing file throws here, after Values has already been emptied.
        For Each line As String In File.ReadAllLines(AppLocation() & ProfilePath & ConfigPath)
            Dim pos As Integer = line.IndexOf("=")
            ' pos is -1 when there is no "=" and 0 when the name would be empty, and both lines
            ' are skipped. A name that appears twice keeps its last value.
            If pos > 0 Then Values(line.Substring(0, pos)) = line.Substring(pos + 1)
        Next
    End Sub

    ''' <summary>
    ''' Returns the stored text, or Nothing when the name is absent, because TryGetValue writes
    ''' Nothing into the function's return variable on a miss.
    ''' </summary>
    Private Function Stored(ByVal Name As String) As String
        Values.TryGetValue(Name, Stored)
    End Function

    ''' <summary>
    ''' Text properties such as this one are stored and returned unchanged, with no check of their
    ''' content.
    ''' </summary>
    Public Property BaudRate() As String
        Get
            Return Stored("BaudRate")
        End Get
        Set(ByVal value As String)
            Values("BaudRate") = value
        End Set
    End Property

    Public Property ComHandshake() As Handshake
        Get
            ' The number stored by the setter is cast back to the enum. An absent value reads as 0
            ' (None), and text that is not a number throws InvalidCastException.
            Return CType(CInt(Stored("ComHandshake")), Handshake)
        End Get
        Set(ByVal value As Handshake)
            ' Kept as the enum's number, so CtsRts is saved as "2" (None=0, XonXoff=1, CtsRts=2,
            ' DsrDtr=3).
            Values("ComHandshake") = CInt(value).ToString
        End Set
    End Property

    Public Property DataBits() As String
        Get
            Return Stored("DataBits")
        End Get
        Set(ByVal value As String)
            Values("DataBits") = value
        End Set
    End Property

    Public Property Parity() As String
        Get
            Return Stored("Parity")
        End Get
        Set(ByVal value As String)
            Values("Parity") = value
        End Set
    End Property

    Public Property StopBits() As String
        Get
            Return Stored("StopBits")
        End Get
        Set(ByVal value As String)
            Values("StopBits") = value
        End Set
    End Property

    Public Property Port() As String
        Get
            Return Stored("Port")
        End Get
        Set(ByVal value As String)
            Values("Port") = value
        End Set
    End Property

    Public Property LoggingCycle() As Integer
        Get
            ' CInt reads an absent value as 0 and rounds text with a fraction, so "3.5" gives 4.
            ' Text that is not a number throws InvalidCastException.
            Return CInt(Stored("LoggingCycle"))
        End Get
        Set(ByVal value As Integer)
            Values("LoggingCycle") = value.ToString
        End Set
    End Property

    Public Property LoggingInterval() As Integer
        Get
            Return CInt(Stored("LoggingInterval"))
        End Get
        Set(ByVal value As Integer)
            Values("LoggingInterval") = value.ToString
        End Set
    End Property

    Public Property LoggingRawData() As Boolean
        Get
            ' CBool reads an absent value as False. It accepts "True"/"False" in any case, and
            ' numeric text, where anything but 0 is True.
            Return CBool(Stored("LoggingRawData"))
        End Get
        Set(ByVal value As Boolean)
            ' Boolean.ToString writes "True" or "False", which the getter reads back.
            Values("LoggingRawData") = value.ToString
        End Set
    End Property

    Public Property LoggingTimestamp() As Boolean
        Get
            Return CBool(Stored("LoggingTimestamp"))
        End Get
        Set(ByVal value As Boolean)
            Values("LoggingTimestamp") = value.ToString
        End Set
    End Property

    Public Property SendCycle() As Integer
        Get
            Return CInt(Stored("SendCycle"))
        End Get
        Set(ByVal value As Integer)
            Values("SendCycle") = value.ToString
        End Set
    End Property

    Public Property SendCoding() As Integer
        Get
            Return CInt(Stored("SendCoding"))
        End Get
        Set(ByVal value As Integer)
            Values("SendCoding") = value.ToString
        End Set
    End Property

    Public Property SendFilterAddTextPrefix() As String
        Get
            Return Stored("SendFilterAddTextPrefix")
        End Get
        Set(ByVal value As String)
            Values("SendFilterAddTextPrefix") = value
        End Set
    End Property

    Public Property SendFilterAddTextSuffix() As String
        Get
            Return Stored("SendFilterAddTextSuffix")
        End Get
        Set(ByVal value As String)
            Values("SendFilterAddTextSuffix") = value
        End Set
    End Property

    Public Property SendInterval() As Integer
        Get
            Return CInt(Stored("SendInterval"))
        End Get
        Set(ByVal value As Integer)
            Values("SendInterval") = value.ToString
        End Set
    End Property

    Public Property SendRemoveBrackets() As Boolean
        Get
            Return CBool(Stored("SendRemoveBrackets"))
        End Get
        Set(ByVal value As Boolean)
            Values("SendRemoveBrackets") = value.ToString
        End Set
    End Property

    Public Property SendClearWindow() As Boolean
        Get
            Return CBool(Stored("SendClearWindow"))
        End Get
        Set(ByVal value As Boolean)
            Values("SendClearWindow") = value.ToString
        End Set
    End Property

    Public Property ReceiveFilterAddTextPrefix() As String
        Get
            Return Stored("ReceiveFilterAddTextPrefix")
        End Get
        Set(ByVal value As String)
            Values("ReceiveFilterAddTextPrefix") = value
        End Set
    End Property

    Public Property ReceiveFilterAddTextSuffix() As String
        Get
            Return Stored("ReceiveFilterAddTextSuffix")
        End Get
        Set(ByVal value As String)
            Values("ReceiveFilterAddTextSuffix") = value
        End Set
    End Property

    Public Property ReceiveFilterNonPrintable() As Boolean
        Get
            Return CBool(Stored("ReceiveFilterNonPrintable"))
        End Get
        Set(ByVal value As Boolean)
            Values("ReceiveFilterNonPrintable") = value.ToString
        End Set
    End Property

    Public Property ReceiveFormat() As String
        Get
            Return Stored("ReceiveFormat")
        End Get
        Set(ByVal value As String)
            Values("ReceiveFormat") = value
        End Set
    End Property

    Public Property ReceiveRemoveBrackets() As Boolean
        Get
            Return CBool(Stored("ReceiveRemoveBrackets"))
        End Get
        Set(ByVal value As Boolean)
            Values("ReceiveRemoveBrackets") = value.ToString
        End Set
    End Property
End Class
