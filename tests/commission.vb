''' <summary>
''' The commission bands (cstruct, File > Commission Structure) and the quotes that use them.
''' </summary>
Public Class commission
    ''' <summary>
    ''' Types a band into a row of the grid as the user does: From, To and commission. Under Mono
    ''' the first entry in the grid's new row only opens that row, so From is typed first twice.
    ''' </summary>
    Private Shared Sub band(ByVal row As Integer, ByVal ParamArray values() As String)
        With ui.forms.cstruct.CstructureDataGridView
            For Each i In {0, 0, 1, 2}
                .CurrentCell = .Rows(row).Cells(i)
                .BeginEdit(True)
                .EditingControl.Text = values(i)
                .EndEdit()
            Next
        End With
    End Sub

    ''' <summary>Quotes a purchase and a sale of 100 USD as the teller types them on trans.</summary>
    Private Shared Sub quote()
        With ui.forms.trans
            .Activate()
            .purchsales.SelectedTab = .Purchases
            .pcurrency.Text = "USD" : .pforeign.Focus() : .pforeign.Text = "100" : .purchsales.Focus()
            .purchsales.SelectedTab = .Sales
            .scurrency.Text = "USD" : .sforeign.Focus() : .sforeign.Text = "100" : .purchsales.Focus()
        End With
        ui.pump()
    End Sub

    <Fact>
    Public Sub the_bands_load_and_save()
        users.fresh()
        users.asadmin(Sub()
                   ui.forms.Login.CommisionToolStripMenuItem.PerformClick()
                   band(0, "1000", "5000", "20")
                   band(1, "0", "999.99", "7")
                   ui.forms.cstruct.save.PerformClick()
                   ui.pump()
                   Assert.Equal("saved", ui.said.Last())
                   ui.forms.Login.CommisionToolStripMenuItem.PerformClick()
                   With ui.forms.cstruct.CstructureDataGridView
                       Assert.Equal("0.00", .Rows(0).Cells(0).FormattedValue)
                       Assert.Equal("7.00", .Rows(0).Cells(2).FormattedValue)
                       Assert.Equal("1000.00", .Rows(1).Cells(0).FormattedValue)
                   End With
               End Sub)
        Assert.Equal(2L, db.value("SELECT COUNT(*) FROM comstruct"))
    End Sub

    <Fact>
    Public Sub a_saved_band_sets_the_commission_of_a_quote()
        users.fresh()
        db.rows("INSERT INTO mcurrency (CURRENCY_CODE, CURRENCY_SYMBOL, commission, Bcommission, BRATE1, SRATE1) VALUES ('840', 'USD', 2, 2, 10, 11)")
        users.asadmin(Sub()
                   quote()
                   Assert.Equal("1000", ui.forms.trans.pamount.Text)
                   Assert.Equal("20", ui.forms.trans.pcommission.Text)
                   Assert.Equal("1100", ui.forms.trans.samount.Text)
                   Assert.Equal("22", ui.forms.trans.scommission.Text)
                   ui.forms.Login.CommisionToolStripMenuItem.PerformClick()
                   band(0, "500", "5000", "7")
                   ui.forms.cstruct.save.PerformClick()
                   quote()
                   Assert.Equal("7", ui.forms.trans.pcommission.Text)
                   Assert.Equal("7", ui.forms.trans.scommission.Text)
                   Assert.Equal("1107", ui.forms.trans.stotalreceived.Text)
               End Sub)
    End Sub
End Class
