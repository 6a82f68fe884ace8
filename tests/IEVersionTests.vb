Imports Microsoft.Win32

'Get/Set IE Version, against the IE install stand-in's keys; each test puts back what it changes.
Public Class IEVersionTests
    Implements IDisposable

    ''' <summary>
    ''' The per-user emulation key that the form writes into; Written reads it back.
    ''' </summary>
    Private Const Emulation = "Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION"
    ''' <summary>
    ''' CreateSubKey opens the key writable, creating it if it is absent, so Versions can set and
    ''' delete values on it.
    ''' </summary>
    Private ReadOnly ie As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Microsoft\Internet Explorer")
    ''' <summary>
    ''' Keyed by full registry key name, each entry holds every value name and its data as they were
    ''' before the test.
    ''' </summary>
    Private ReadOnly saved As New Dictionary(Of String, Dictionary(Of String, Object))

    ' The keys that the tests change; the emulation key is opened each time, as a test deletes it.
    Private Function Keys() As RegistryKey()
        Return {ie, Registry.CurrentUser.CreateSubKey(Emulation)}
    End Function

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this snapshot is taken before every test and
    ''' Dispose restores it afterwards.
    ''' </summary>
    Public Sub New()
        For Each key In Keys()
            saved(key.Name) = key.GetValueNames().ToDictionary(Function(n) n, Function(n) key.GetValue(n))
        Next
    End Sub

    ''' <summary>
    ''' Every current value is deleted before the snapshot is written back. Values a test added
    ''' disappear, and values it changed or deleted return. A key a test deleted is recreated by
    ''' Keys first.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each key In Keys()
            For Each name In key.GetValueNames()
                key.DeleteValue(name)
            Next
            For Each value In saved(key.Name)
                key.SetValue(value.Key, value.Value)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Nothing removes the value, and the False argument stops DeleteValue from throwing when the
    ''' value is already absent. Any other argument is stored as the value.
    ''' </summary>
    Private Sub Versions(svcUpdateVersion As String, version As String)
        For Each value In {("svcUpdateVersion", svcUpdateVersion), ("Version", version)}
            If value.Item2 Is Nothing Then ie.DeleteValue(value.Item1, False) Else ie.SetValue(value.Item1, value.Item2)
        Next
    End Sub

    Private Shared Function Written(exe As String) As Object
        Return Registry.CurrentUser.OpenSubKey(Emulation).GetValue(exe)
    End Function

    <Fact>
    Public Sub EachVersionFamilyWritesItsModeForTheProgramAndItsIDEHost()
        ' Keys in the constructor has just created this key, so the delete always finds it. The
        ' form must then create it again.
        Registry.CurrentUser.DeleteSubKeyTree(Emulation) ' a user who has no emulation key yet
        Using form = OpenForm1("")
            ' svcUpdateVersion is removed on each pass so that Version alone decides the value
            ' written.
            For Each family In {("7.0.5730.13", 7000), ("8.0.6001.18702", 8888), ("9.0.8112.16421", 9999), ("10.0.9200.16384", 10001), ("11.0.9600.17420", 11001)}
                Versions(Nothing, family.Item1)
                form.cmdGetAndSetIEVer.PerformClick()
                Assert.Equal(family.Item2, Written("GaldaLia.exe"))
                Assert.Equal(family.Item2, Written("GaldaLia.vshost.exe"))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SvcUpdateVersionWinsOverVersion()
        ' The two values disagree in their major version. The expected 11001 matches the family of
        ' svcUpdateVersion, not the 9 of Version.
        Versions("11.0.9600.17420", "9.11.9600.17420")
        Using form = OpenForm1("")
            form.cmdGetAndSetIEVer.PerformClick()
            Assert.Equal(11001, Written("GaldaLia.exe"))
        End Using
    End Sub

    <Fact>
    Public Sub UnsupportedOrMissingVersionThrows()
        Using form = OpenForm1("")
            Versions(Nothing, "6.0.2900.2180")
            ' Assert.Throws requires the exact type Exception, not a subclass. Version 6 is
            ' outside the families above. With both values removed, the read fails with a
            ' different message.
            Assert.Equal("IE Version not supported", Assert.Throws(Of Exception)(Sub() form.cmdGetAndSetIEVer.PerformClick()).Message)
            Versions(Nothing, Nothing)
            Assert.Equal("Registry error", Assert.Throws(Of Exception)(Sub() form.cmdGetAndSetIEVer.PerformClick()).Message)
        End Using
    End Sub
End Class
