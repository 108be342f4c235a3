Imports System.Net.NetworkInformation

' What the stand-ins in stubs/ hold: each adapter's DNS server list and the recorded flushes in
' the state folder, and the download site's files.
Public Module StandIns
    ''' <summary>
    ''' STUBS_STATE overrides the default folder; it has to be the folder the stubs write to.
    ''' </summary>
    Private ReadOnly State As String = If(Environment.GetEnvironmentVariable("STUBS_STATE"), "/tmp/stubs-state")

    Public Function UpAdapters() As String()
        Return NetworkInterface.GetAllNetworkInterfaces().Where(Function(nic) nic.OperationalStatus = OperationalStatus.Up).Select(Function(nic) nic.Name).ToArray()
    End Function

    Public Function DnsLists() As String()
        ' Each adapter's file holds one address per line; two lines give "a,b", an empty file
        ' gives "".
        Return UpAdapters().Select(Function(adapter) String.Join(",", IO.File.ReadAllLines(IO.Path.Combine(State, adapter)))).ToArray()
    End Function

    Public Sub SetDnsLists(ParamArray addresses As String())
        For Each adapter In UpAdapters()
            IO.File.WriteAllLines(IO.Path.Combine(State, adapter), addresses)
        Next
    End Sub

    Public Function Flushes() As Integer
        Dim file = IO.Path.Combine(State, "flushes")
        ' Each recorded flush is one line; a missing file counts as zero.
        Return If(IO.File.Exists(file), IO.File.ReadAllLines(file).Length, 0)
    End Function

    Public Function Download(name As String) As String
        ' Four levels up from the test output directory reaches the folder that holds
        ' stubs/download.
        Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "download", name)
    End Function

    Public Function LogOf(main As frmMain) As String()
        ' Takes the second column of each row, the message text.
        Return main.ListView1.Items.Cast(Of ListViewItem).Select(Function(item) item.SubItems(1).Text).ToArray()
    End Function
End Module
