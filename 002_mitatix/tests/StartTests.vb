Public Class StartTests

    <Fact>
    Public Sub DbVersionCheckRuns()
        TestDatabase.OpenNew()
        DbVersionCheck()
        Funktionen.initialze()
        Language.InitiateLanguage()
    End Sub
End Class
