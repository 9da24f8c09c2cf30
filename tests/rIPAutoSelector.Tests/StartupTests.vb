Imports System.IO

''' <summary>
''' Startup behaviour that depends on what the folder holds before Form1's first load.
''' </summary>
Public Class StartupTests
    Implements IDisposable

    Public Sub New()
        CleanFolder()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CleanFolder()
    End Sub

    <Fact>
    Public Sub FirstLaunchCreatesFilesAndEachLaunchIsCounted()
        ' In an empty folder the first launch writes data.ini and the sample batch file, and shows
        ' 60 runs left.
        Launch()
        Assert.True(File.Exists(Path.Combine(Folder, "data.ini")))
        Assert.True(File.Exists(Path.Combine(Folder, "sample_192.168.0.100.bat")))
        Assert.Equal("残り60回", Run(Function() Main().lblNokoriKaisuu.Text))

        ' Each further launch counts one down: 60 becomes 59, and the setting stays enabled.
        Launch()
        Assert.Equal("残り59回", Run(Function() Main().lblNokoriKaisuu.Text))
        Assert.True(Run(Function() Main().cmbAutoCheck.Enabled))
    End Sub

    <Fact>
    Public Sub DataIniCreatedBesideABatchFileLocksTheAutomaticSetting()
        ' A batch file already present when data.ini is created makes the program show 未登録.
        WriteBat("office.bat", "@echo off")
        Launch()
        Assert.Equal("未登録", Run(Function() Main().lblNokoriKaisuu.Text))
        ' The automatic setting is locked with index 1, the ping-only choice in BatchFileTests.
        Assert.False(Run(Function() Main().cmbAutoCheck.Enabled))
        Assert.Equal(1, Run(Function() Main().cmbAutoCheck.SelectedIndex))
    End Sub
End Class
