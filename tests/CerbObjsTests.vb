Imports Xunit

'The rules of the program's object library that the editor's jobs rest on
Public Class CerbObjsTests
    Inherits HostRun

    <Fact>
    Public Sub UnitsShowStoredValuesInTheLabelsUnitsAndReadThemBack()
        Dim units As New CerbObjs.UnitList
        units.Initialize()
        Dim temperature As CerbObjs.Unit = units(CerbObjs.UnitList.E_Units.kTemperatureAbsolute)
        ' 100 °C gives 100 × 1.8 + 32 = 212. 1093.333 gives 1999.9994, which the one-decimal
        ' format rounds to 2000.0. A diameter of -1 shows as -1.000.
        Assert.Equal({"212.0", "2000.0", "-1.000"}, {temperature.fmt(100), temperature.fmt(1093.333F), units(CerbObjs.UnitList.E_Units.kLineDiameter).fmt(-1)})
        ' (100 − 32) / 1.8 = 37.7778, checked to three decimals.
        Assert.Equal(37.778F, temperature.unfmt("100"), 3)
        Assert.Equal(0.322F, units(CerbObjs.UnitList.E_Units.kLineDiameter).unfmt(units(CerbObjs.UnitList.E_Units.kLineDiameter).fmt(0.322F)))
    End Sub

    <Fact>
    Public Sub WriteIniStringReplacesOrAddsTheKeyAndKeepsTheRest()
        IO.File.WriteAllLines(IniPath, {"[Other]", "Selected Wireline=Kept", "", "[Cerberus]", "Database=Cerberus.xml", "", "[Last]", "x=1"})
        CerbObjs.Api.WriteIniString("Cerberus", "Selected Wireline", "A", IniPath)
        CerbObjs.Api.WriteIniString("Cerberus", "Selected Wireline", "B", IniPath)
        CerbObjs.Api.WriteIniString("New", "k", "v", IniPath)
        ' The first write inserts the key after Database, the section's last non-blank line, so it
        ' lands before the blank. The second write replaces it, [New] is added at the end, and the
        ' key under [Other] stays.
        Assert.Equal({"[Other]", "Selected Wireline=Kept", "", "[Cerberus]", "Database=Cerberus.xml", "Selected Wireline=B", "", "[Last]", "x=1", "[New]", "k=v"},
                     IO.File.ReadAllLines(IniPath))
    End Sub
End Class
