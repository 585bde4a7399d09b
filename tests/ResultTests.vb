''' <summary>
''' Checks the table generation path from the main form, with a DialogWatcher recording every
''' message box it raises. One test makes generation fail its checks three times in a row and
''' expects one message for each, all under a single caption. The other starts the background
''' generation and expects the form to lock onto its result tab until the work ends. After that, the
''' form's normal state must come back.
''' </summary>
Public Class ResultTests
    Inherits MainFormTest

    <Test>
    Public Sub GenerateRefusesMissingValuesAndIncompleteRules()
        ' The watcher is created before the first click, so each refusal dialog is answered as
        ' soon as it opens and the test goes on.
        Using watcher As New DialogWatcher()
            Main.toolStripButtonGenerateTable.PerformClick()
            AddAttributeWithValues()
            Main.toolStripMenuItemGenerateTable.PerformClick()
            TypeInCell(Main.GetRuleGrid, 0, 0, "low")
            Main.RulesTabs.SelectTab(2)
            Main.FirstButton.PerformClick()
            Main.WarningLinkLabel.PerformClick()
            CollectionAssert.AreEqual({ResourceStrings.LookupString(1961122607), ResourceStrings.LookupString(1961121124) & AppData.Pages(0).GetName() & ResourceStrings.LookupString(1961121064), ResourceStrings.LookupString(1961121053)}, watcher.Messages)
            CollectionAssert.AreEqual(Enumerable.Repeat(ResourceStrings.LookupString(1961121159), 3), watcher.Captions)
        End Using
        Assert.AreEqual(2, Main.RulesTabs.SelectedIndex)
        Assert.IsFalse(AppData.IsBusy)
    End Sub

    <Test>
    Public Sub GenerateStartsTheWorkerAndItsFailureGivesTheFormBack()
        AddAttributeWithValues("low", "high")
        Using watcher As New DialogWatcher()
            Main.toolStripButtonGenerateTable.PerformClick()
            Assert.AreEqual(3, Main.RulesTabs.SelectedIndex)
            Assert.IsTrue(Main.StatusImageLabel.Visible)
            Assert.AreEqual(ResourceStrings.LookupString(1961120928), Main.StatusImageLabel.Text)
            Assert.IsTrue(Main.StatusProgressBar.Visible)
            Main.RulesTabs.SelectTab(0)
            Assert.AreEqual(3, Main.RulesTabs.SelectedIndex)
            Dim waited = Stopwatch.StartNew()
            ' Pumping messages lets the watcher's timer answer the dialog and lets work posted
            ' back to the form run. The 20 second cap means a hung worker fails the asserts below
            ' instead of blocking the run.
            While AppData.IsBusy AndAlso waited.Elapsed.TotalSeconds < 20
                Application.DoEvents()
            End While
            CollectionAssert.AreEqual({ResourceStrings.LookupString(1961109602)}, watcher.Messages)
            CollectionAssert.AreEqual({ResourceStrings.LookupString(1961123843)}, watcher.Captions)
        End Using
        Assert.IsFalse(Main.StatusImageLabel.Visible)
        Assert.IsTrue(Main.GetToolStripTwo.Visible)
        Assert.AreEqual(Cursors.Default, Main.Cursor)
        Assert.IsFalse(Application.UseWaitCursor)
        Assert.IsFalse(Main.toolStripComboBoxExport.Enabled)
        Main.RulesTabs.SelectTab(0)
        Assert.AreEqual(0, Main.RulesTabs.SelectedIndex)
    End Sub

End Class
