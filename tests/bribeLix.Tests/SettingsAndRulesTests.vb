Imports ALVEDOR.MOB.melriTix

' Rules of part 003 that the data jobs rest on and that need no database.
Public Class SettingsAndRulesTests

    ' R1: a position key is the order number padded with blanks to 15 characters plus the position; a longer
    ' number is not cut.
    <Fact>
    Public Sub PosKey_FuelltAuf15Zeichen()
        Assert.Equal("4711           3", clsFunctions.getPosKey("4711", "3"))
        Assert.Equal("1234567890123456" & "01", clsFunctions.getPosKey("1234567890123456", "01"))
    End Sub

    ' R2: a project number becomes a file name by turning each character Windows forbids into "-".
    <Fact>
    Public Sub ProjektNr_WirdDateiname()
        Assert.Equal("P-24-1------", clsFunctions.ReplaceStringFileSafe("P/24:1\*?<>|"))
    End Sub

    ' R3: the password is kept only encrypted in the settings and comes back in clear; settings without an
    ' encrypted password give the plain one.
    <Fact>
    Public Sub Passwort_VerschluesseltGespeichert()
        Dim oSettings As New clsSettings With {.Passwort = "alt"}
        Assert.Equal("alt", clsFunctions.getPasswortClearText(oSettings.PasswortCrypt, oSettings))
        clsFunctions.setPasswortClearText("Käse-42", oSettings)
        Assert.Equal("", oSettings.Passwort)
        Assert.DoesNotContain("Käse", oSettings.PasswortCrypt)
        Assert.Equal("Käse-42", clsFunctions.getPasswortClearText(oSettings.PasswortCrypt, oSettings))
    End Sub

End Class
