Imports Xunit

''' <summary>
''' Opens the program's database object on the test database (stubs/services/database, loaded
''' anew by tests/run) the way fncStartMain does, from the settings file copied beside the tests.
''' </summary>
Friend Module TestDb

    Friend Sub Open()
        If gobjCommDB IsNot Nothing AndAlso gobjCommDB.mcnnMate.State = ConnectionState.Open Then Return
        gobjCommDB = New clsCommDB.mclsCommDB With {.mstrPATH = AppDomain.CurrentDomain.BaseDirectory, .mstrPGMID = gstrPGMID}
        Assert.True(gobjCommDB.pfc共通開始(Nothing))
        gintIni会社 = CInt(gobjCommDB.Xml初期設定.Xml会社)
        gintIni端末 = CInt(gobjCommDB.Xml初期設定.Xml端末)
        Assert.True(gobjCommDB.pfcDBOpen())
    End Sub

End Module
