Imports System.IO

''' <summary>
''' The database the program ships, loaded through clsLoadDB.Fill as frmMain_Load loads it.
''' </summary>
<Collection("Program state")>
Public Class DatabaseTests

    ''' <summary>
    ''' Loads the shipped database once into the Shared DB tables, as the program does at start.
    ''' </summary>
    Public Shared Sub LoadShippedDatabase()
        If DB.FlowParameters IsNot Nothing Then Exit Sub
        ' Fill would open a message box (which waits for a click) when the file is missing.
        Dim Csv As String = Application.StartupPath & "\Database\EllenixSetup.csv"
        Assert.True(File.Exists(Csv), "Database not beside the test runner (MONO_IOMAP=all?): " & Csv)
        Dim ldb As New clsLoadDB
        ldb.Fill()
    End Sub

    <Fact>
    Public Sub StartLoadsWhatTheWindowNeeds()
        LoadShippedDatabase()
        Assert.True(DB.FlowParameters.Length >= 10)
        Assert.Contains(DB.FlowParameters, Function(f) f.FileID = 2 And Not f.Volume)
        Assert.True(DB.CoriolisProperties.Length >= 3)
        Assert.Contains(DB.LiquidProperties, Function(l) l.Name1 = "Water")
        Assert.Contains(DB.LiquidProperties, Function(l) l.Name1 = "Other")
        Assert.Contains(DB.GasProperties, Function(g) g.Name1 = "Other")
        Assert.Equal(7, DB.IO.Length)
        Assert.NotEqual("", DB.VersionMajor)
        Assert.NotEqual("", DB.VersionMinor)
        ' Unit digits become superscripts as the loader converts them; the row keeps its factor.
        Dim gpm = DB.FlowParameters.First(Function(f) f.Units = "gal/min")
        Assert.Equal(7.480519F, gpm.C1 * gpm.C2, 4)
        Assert.Contains(DB.FlowParameters, Function(f) f.Units = "ft³/min")
        Assert.Contains(DB.DPpressureParameters, Function(d) d.Units = "inH2O")
        Assert.Contains(DB.DensityParameters, Function(d) d.FileID = 3 And d.Units = "kg/m³")
    End Sub

    <Fact>
    Public Sub EncryptedDatabaseIsRefused()
        Dim ex = Assert.Throws(Of NotSupportedException)(Function() New cTripleDES(New Byte(23) {}, New Byte(7) {}).Decrypt("x"))
        Assert.Contains("EllenixSetup.csv", ex.Message)
    End Sub
End Class
