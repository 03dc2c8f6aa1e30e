''' <summary>
''' Adding an account (cstructure, File > Add new account), and trans offering it for an account
''' typed there that does not exist (cact).
''' </summary>
Public Class accounts
    <Fact>
    Public Sub an_account_is_added_with_its_category_and_sub_category()
        users.fresh()
        users.asadmin(Sub()
                   ui.forms.Login.AddNewAccountToolStripMenuItem.PerformClick()
                   With ui.forms.cstructure
                       .accat.SelectedItem = "Expenses"
                       ' Choosing the Expenses category must fill SUBCAT with exactly these two
                       ' sub categories, in this order, read from the accounttype column of its
                       ' rows.
                       Assert.Equal({"Cost of Sales", "Operating Expenses"}, .SUBCAT.Items.Cast(Of DataRowView).Select(Function(r) r("accounttype").ToString()))
                       ' Index 1 picks Operating Expenses, the value the subcat check below
                       ' expects.
                       .SUBCAT.SelectedIndex = 1
                       .ACNAME.Text = "Rent"
                       .ACSAVE.PerformClick()
                   End With
               End Sub)
        ' Single also fails the test if the save wrote no Rent account, or more than one.
        Dim row = db.rows("SELECT * FROM accts WHERE name = 'Rent'").Rows.Cast(Of DataRow).Single()
        Assert.Equal("Expenses", row("cat"))
        Assert.Equal("Operating Expenses", row("subcat"))
    End Sub

    <Fact>
    Public Sub the_rate_locked_at_1_for_the_base_currency_opens_again_for_a_foreign_one()
        users.fresh()
        ' BWP is the home currency (home = 1) and USD is a foreign one.
        db.exec("INSERT INTO mcurrency (CURRENCY_SYMBOL, home) VALUES ('BWP', 1), ('USD', 0)")
        users.asadmin(Sub()
                   ui.forms.Login.AddNewAccountToolStripMenuItem.PerformClick()
                   With ui.forms.cstructure
                       ' Starting from USD makes the next line a real change of value, so the
                       ' check sees what choosing the base currency does, whatever the form opened
                       ' with.
                       .acurrency.SelectedValue = "USD"
                       .acurrency.SelectedValue = "BWP"
                       Assert.False(.RVALUE.Enabled)
                       .acurrency.SelectedValue = "USD"
                       Assert.True(.RVALUE.Enabled)
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub trans_offers_a_new_account_only_for_an_unknown_name()
        users.fresh()
        users.asadmin(Sub()
                   With ui.forms.trans
                       .Activate()
                       .purchsales.SelectedTab = .TRANSBANK
                       ' Both names must already be known in a fresh database, so typing either
                       ' one must not open cstructure.
                       For Each known In {"Supplier", "takeover"}
                           ' Focus goes into the field, the text is typed, and focus moves away,
                           ' as it does when a user leaves the field.
                           .bto.Focus() : .bto.Text = known : .purchsales.Focus()
                           ' Checks every open form by name, so any cstructure window that is open
                           ' fails the test.
                           Assert.False(Application.OpenForms.Cast(Of Form).Any(Function(f) f.Name = "cstructure"))
                       Next
                       .bfrom.Focus() : .bfrom.Text = "Rent" : .purchsales.Focus()
                   End With
                   ' Leaving bfrom with the unknown name Rent must open cstructure with that name
                   ' already in ACNAME.
                   Assert.True(ui.forms.cstructure.Visible)
                   Assert.Equal("Rent", ui.forms.cstructure.ACNAME.Text)
               End Sub)
    End Sub
End Class
