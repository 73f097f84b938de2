Imports System.Windows.Forms
Imports RENNENIA

''' <summary>The rules that 003 rests on through the VB6 compatibility pieces and the registry helpers.</summary>
Public Class CompatibilityRulesTests
    <Fact>
    Public Sub AbsoluteHexDateCountsTheDayOfTheYear()
        ' The expected value is the day of the year plus 365 times the year, written in hex, with
        ' no leap-day correction. A day early in the second month counts 31 plus its day of month,
        ' and the year's last day counts 365.
        Assert.Equal(Hex(34 + 365 * 2026), PDM1.MakeAbsoluteHexDate(CStr(#2/3/2026#)))
        Assert.Equal(Hex(365 + 365 * 2025), PDM1.MakeAbsoluteHexDate(CStr(#12/31/2025#)))
    End Sub

    <Fact>
    Public Sub BomLineQuantityIsAGeneralNumber()
        ' The quantity is the second tab field written as a general number, so 2.50 becomes 2.5. A
        ' line with only one field gives an empty string.
        Assert.Equal("2.5", PDM1.GetBOMLineQty("A100" & vbTab & "2.50" & vbTab & "R1"))
        Assert.Equal("", PDM1.GetBOMLineQty("A100"))
    End Sub

    <Fact>
    Public Sub RegistryHelpersReadBackWhatTheyWriteAndNothingForMissingValues()
        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\tests", "Value", "x y")
        ADVAPI32.RegSetValueNum("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\tests", "Number", 42)
        Assert.Equal("x y", ADVAPI32.RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\tests", "Value"))
        Assert.Equal("42", ADVAPI32.RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\tests", "Number"))
        ' A missing value and a missing key both read back as an empty string rather than raising
        ' an error.
        Assert.Equal("", ADVAPI32.RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\tests", "Missing"))
        Assert.Equal("", ADVAPI32.RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\nokey", "Missing"))
    End Sub

    <Fact>
    Public Sub PartNumberPrefixBoxesOfTheControlArrayStayComplementary()
        Using f As New frmConfig()
            ' The two boxes act as a pair: checking box 0 clears box 1, and clearing box 1 checks
            ' box 0.
            f.chkPN(0).CheckState = CheckState.Checked
            Assert.Equal(CheckState.Unchecked, f.chkPN(1).CheckState)
            f.chkPN(1).CheckState = CheckState.Unchecked
            Assert.Equal(CheckState.Checked, f.chkPN(0).CheckState)
        End Using
    End Sub
End Class
