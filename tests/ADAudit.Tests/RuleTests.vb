''' <summary>The rules the reports rest on.</summary>
Public Class RuleTests
    <Theory>
    <InlineData(512, True, False, False)>
    <InlineData(514, False, False, False)>
    <InlineData(544, True, True, False)>
    <InlineData(66048, True, False, True)>
    <InlineData(4098, False, False, False)>
    Public Sub UserAccountControlFlags(ByVal flags As Integer, ByVal active As Boolean, ByVal notRequired As Boolean, ByVal neverExpires As Boolean)
        Assert.Equal(active, IsAccountActive(flags))
        Assert.Equal(notRequired, IsPasswordNotRequired(flags))
        Assert.Equal(neverExpires, IsNoPasswordExpiration(flags))
    End Sub

    <Theory>
    <InlineData("CN=PC1,OU=Laptops,OU=Sales,DC=corp,DC=local", "Sales")>
    <InlineData("cn=jsmith,ou=IT,dc=corp,dc=example", "IT")>
    <InlineData("CN=Administrator,CN=Users,DC=corp,DC=local", "")>
    <InlineData("", "")>
    Public Sub GetRootOUGivesTheOuNearestTheDomain(ByVal dn As String, ByVal expected As String)
        Assert.Equal(expected, GetRootOU(dn))
    End Sub

    <Theory>
    <InlineData("LDAP://CN=Domain Users,CN=Users,DC=corp,DC=local", "Domain Users")>
    <InlineData("LDAP://CN=Smith\, John,OU=Staff,DC=corp,DC=local", "Smith, John")>
    <InlineData("LDAP://CN=R\&D \+ Ops,OU=Staff,DC=corp", "R\&D + Ops")>
    <InlineData("LDAP://CN=NoComma", "")>
    Public Sub GetGroupNameFromPathUnescapesTheFirstRdn(ByVal path As String, ByVal expected As String)
        Assert.Equal(expected, GetGroupNameFromPath(path))
    End Sub

    <Fact>
    Public Sub LdapEscapingNeutralisesFilterCharacters()
        Assert.Equal("a\2a\28b\29\5c", frmMain.EscapeLdapFilterValue("a*(b)\"))
        Assert.Equal("Smith \28Temp\29", frmMain.EscapeLdapFilterValue("Smith (Temp)"))
        Assert.Equal("x\00y", frmMain.EscapeLdapFilterValue("x" & ChrW(0) & "y"))
        Assert.Equal("Jörg", frmMain.EscapeLdapFilterValue("Jörg"))
        Assert.Equal("", frmMain.EscapeLdapFilterValue(""))
    End Sub
End Class
