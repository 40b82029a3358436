''' <summary>
''' The start: a program id opens its screen on the parameter record.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub NGSNA010_OpensOnTheParameterRecordsNextMonth()
        ' The month is 2031/05, and pattern 1 with control '1' must show the school code field and
        ' hide the group field.
        Database.Execute("UPDATE FDPARAF SET PARYY2 = 2031, PARMM2 = 5, PARHACPTN = 1, PARCTL = '1'")
        Using scr As New ScreenDriver("NGSNA010")
            Assert.Equal(2031D, scr.Control("gcr対象年").Value)
            Assert.Equal(5D, scr.Control("gcr対象月").Value)
            Assert.True(scr.Control("gcn学校コード").Visible)
            Assert.False(scr.Control("gcnグループコード").Visible)
            Assert.Equal(Common.FormTitle, scr.Form.Text)
        End Using
        ' Pattern 3 must hide both code fields.
        Database.Execute("UPDATE FDPARAF SET PARHACPTN = 3")
        Using scr As New ScreenDriver("NGSNA010")
            Assert.False(scr.Control("gcn学校コード").Visible)
            Assert.False(scr.Control("gcnグループコード").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub NGSNA010_ClosesWithoutParameterRecord()
        ' The parameter table is swapped for an empty copy of itself, so the screen starts without
        ' a parameter record and must close silently, with no dialog.
        Database.Execute("RENAME TABLE FDPARAF TO FDPARAF_SAVED")
        Database.Execute("CREATE TABLE FDPARAF LIKE FDPARAF_SAVED")
        Try
            Using scr As New ScreenDriver("NGSNA010")
                Assert.False(scr.Form.Visible)
                Assert.Empty(scr.Dialogs)
            End Using
        Finally
            ' Runs in Finally, so the real table is restored even when an assertion fails.
            Database.Execute("DROP TABLE FDPARAF")
            Database.Execute("RENAME TABLE FDPARAF_SAVED TO FDPARAF")
        End Try
    End Sub

    <Fact>
    Public Sub UnknownProgramIdOpensNoScreen()
        ' An unknown program id yields no form at all.
        Assert.Null(Program.CreateScreen("NOSUCH", {}))
    End Sub

End Class
