''' <summary>
''' Starts the main window in a new temporary home folder and checks what the first start sets up:
''' the data and backup folders, filled category lists and four tab pages. Closing the window must
''' then write the option, category and data files. A second first start under British English
''' checks the income currency label.
''' </summary>
Public Class StartTests

    <Fact>
    Sub FirstStartCreatesDataFolderAndClosingWritesTheFiles()
        Dim home As String = NewHome()
        Dim f As Main = StartMain()

        Assert.True(Directory.Exists(home & "HBDaten"))
        Assert.True(Directory.Exists(home & "Backup"))
        Assert.True(f.cmbIncCategory.Items.Count > 0)
        Assert.True(f.cmbExpCategory.Items.Count > 0)
        Assert.Equal(4, f.tabTableMain.TabPages.Count)

        f.Close()
        ' Closing runs through queued messages, so they are pumped before the files are looked
        ' for.
        Pump()
        For Each name As String In {"MainOptions.hb", "KategEin.hb", "KategAusFix.hb", "KategAusVar.hb",
                                    "HBDaten/DataIncome_70.csv", "HBDaten/DataExpFix_70.csv", "HBDaten/DataExpVar_70.csv"}
            Assert.True(File.Exists(home & name), name)
        Next

        ' a first start under British English takes the pound as currency
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        NewHome()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            f = StartMain()
            Assert.Equal("GBP", f.lblIncCurr.Text)
            f.Close()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

End Class
