Imports System.Data
Imports System.IO
Imports SmartIMFManager
Imports Xunit

''' <summary>
''' The files the Manager and the Service share go through these typed DataSets: each is written
''' and read back the way the programs do it.
''' </summary>
Public Class DataSetTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "smartimf-ds-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub WhitelistRulesFileKeepsRuleLinesAndTakesNewRules()
        Dim file As String = Path.Combine(dir, "WhitelistRules.xml")
        Using ds As New dsWhitelistRules
            Dim rule As dsWhitelistRules.tblRulesRow = ds.tblRules.NewtblRulesRow
            rule.r_Name = "FROM: a@example.org"
            rule.r_Enabled = True
            ds.tblRules.Rows.Add(rule)
            For Each value As String In {"a@example.org", "b@example.org"}
                Dim line As dsWhitelistRules.tblRuleLinesRow = ds.tblRuleLines.NewtblRuleLinesRow
                line.l_Field = "From:"
                line.l_SearchValue = value
                line.l_Enabled = True
                line.SetParentRow(rule)
                ds.tblRuleLines.Rows.Add(line)
            Next
            ds.AcceptChanges()
            ds.WriteXml(file, XmlWriteMode.WriteSchema)
        End Using

        Using back As New dsWhitelistRules
            back.ReadXml(file, XmlReadMode.IgnoreSchema)
            Dim rule As dsWhitelistRules.tblRulesRow = CType(back.tblRules.Rows(0), dsWhitelistRules.tblRulesRow)
            Dim lines() As DataRow = rule.GetChildRows("FK_tblRules_tblRuleLines")
            Assert.Equal({"a@example.org", "b@example.org"}, lines.Select(Function(l) CType(l, dsWhitelistRules.tblRuleLinesRow).l_SearchValue))

            ' A rule added after the read (editor, import) gets its own r_ID; a repeated name is refused.
            Dim added As dsWhitelistRules.tblRulesRow = back.tblRules.NewtblRulesRow
            added.r_Name = "FROM: c@example.org"
            back.tblRules.Rows.Add(added)
            Assert.NotEqual(rule("r_ID"), added("r_ID"))
            Dim twin As dsWhitelistRules.tblRulesRow = back.tblRules.NewtblRulesRow
            twin.r_Name = rule.r_Name
            Assert.Throws(Of ConstraintException)(Sub() back.tblRules.Rows.Add(twin))
        End Using
    End Sub

    <Fact>
    Public Sub DisplayCacheFindsRowByFileName()
        Dim file As String = Path.Combine(dir, "DisplayCache.xml")
        Using ds As New dsDGV
            For Each name As String In {"a.eml", "b.eml"}
                Dim row As dsDGV.SpamRow = ds.Spam.NewSpamRow
                row.FileName = name
                row.FileDate = New Date(2026, 1, 2)
                row.Size = 120
                row.HeaderSUBJECT = name
                row.Exists = 0
                ds.Spam.AddSpamRow(row)
            Next
            ds.WriteXml(file, XmlWriteMode.IgnoreSchema)
        End Using

        Using back As New dsDGV
            back.ReadXml(file)
            Assert.Equal(2, back.Spam.Count)
            Dim found As dsDGV.SpamRow = back.Spam.FindByFileName("b.eml")
            Assert.Equal(120L, found.Size)
            Assert.Equal(New Date(2026, 1, 2), found.FileDate)
            Assert.Null(back.Spam.FindByFileName("c.eml"))
        End Using
    End Sub

    <Fact>
    Public Sub SpamDigestFileRoundTrips()
        Dim file As String = Path.Combine(dir, "SpamDigest.xml")
        Using ds As New dsSpamDigest
            ds.tblGlobal.AddtblGlobalRow("digest@example.org", True, True, "None", "7", False, True, False, True)
            Dim notify As dsSpamDigest.tblNotifyRow = ds.tblNotify.NewtblNotifyRow
            notify.n_MON = True
            notify.n_MONhours = "8,17"
            ds.tblNotify.Rows.Add(notify)
            ds.tblDomainExclusions.AddtblDomainExclusionsRow("example.net")
            ds.tblAddressExclusions.AddtblAddressExclusionsRow("x@example.org", "X", "example.org", "U")
            ds.WriteXml(file, XmlWriteMode.WriteSchema)
        End Using

        Using back As New dsSpamDigest
            back.ReadXml(file, XmlReadMode.IgnoreSchema)
            Dim glob As dsSpamDigest.tblGlobalRow = CType(back.tblGlobal.Rows(0), dsSpamDigest.tblGlobalRow)
            Assert.Equal("digest@example.org", glob.g_GlobalEmail)
            Assert.Equal("7", glob.g_FilterSCL)
            Assert.True(glob.g_DigestEnabled)
            Dim notify As dsSpamDigest.tblNotifyRow = CType(back.tblNotify.Rows(0), dsSpamDigest.tblNotifyRow)
            Assert.True(notify.n_MON)
            Assert.Equal("8,17", notify.n_MONhours)
            Assert.True(notify.Isn_TUENull)
            Assert.Equal("example.net", back.tblDomainExclusions.Rows(0)("e_Name"))
            Assert.Equal("x@example.org", back.tblAddressExclusions.Rows(0)("e_Email"))
        End Using
    End Sub
End Class
