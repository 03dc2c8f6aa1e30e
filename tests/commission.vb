''' <summary>
''' The commission bands (cstruct, File > Commission Structure) and the quotes that use them.
''' </summary>
Public Class commission
    ''' <summary>
    ''' Types into the grid as the user does: clicks the first cell of a row, then types each value
    ''' into the cell's editing control, pressing Tab before the next, so that the bands run on into
    ''' the new row.
    ''' </summary>
    Private Shared Sub bands(ByVal row As Integer, ByVal ParamArray values() As String)
        With ui.forms.cstruct.CstructureDataGridView
            ' Typing always starts in the first column of the given row.
            .CurrentCell = .Rows(row).Cells(0)
            For Each v In values
                ' The first value is typed without Tab because no cell is being edited yet. Each
                ' later value presses Tab first, and Tab past the last column goes on to the next
                ' row. So the six values 1000, 5000, 20, 0, 999.99 and 7 fill two rows of three.
                If .IsCurrentCellInEditMode Then key(Keys.Tab)
                ' Puts the current cell in edit mode so that EditingControl exists to take the
                ' value.
                .BeginEdit(True)
                .EditingControl.Text = v
            Next
        End With
    End Sub

    ''' <summary>Presses a key in the cell being typed into.</summary>
    Private Shared Sub key(ByVal k As Keys)
        With ui.forms.cstruct.CstructureDataGridView.EditingControl
            ' &H100 is the Windows key-down message. Passing it through PreProcessMessage lets the
            ' grid handle Tab and Return as it does for a real key press.
            .PreProcessMessage(Message.Create(.Handle, &H100, New IntPtr(k), IntPtr.Zero))
        End With
    End Sub

    ''' <summary>Clicks Save, the focus leaving the grid for the button as it does for the user.</summary>
    Private Shared Sub save()
        ui.forms.cstruct.save.Focus()
        ui.forms.cstruct.save.PerformClick()
        ui.pump()
    End Sub

    ''' <summary>Quotes a purchase and a sale of 100 USD as the teller types them on trans.</summary>
    Private Shared Sub quote()
        With ui.forms.trans
            .Activate()
            .purchsales.SelectedTab = .Purchases
            ' The currency is chosen first, then the amount is typed and left, in the order a
            ' teller uses. With the rates inserted in a_saved_band_sets_the_commission_of_a_quote,
            ' 100 USD buys at 10 for 1000 and sells at 11 for 1100.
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
                   bands(0, "1000", "5000", "20", "0", "999.99", "7")
                   ' Return ends the edit of the last typed cell.
                   key(Keys.Return)
                   ui.forms.cstruct.CstructureDataGridView.CurrentCell = ui.forms.cstruct.CstructureDataGridView.Rows(1).Cells(0)
                   save()
                   ' The last message shown must report the save.
                   Assert.Equal("saved", ui.said.Last())
                   ui.forms.Login.CommisionToolStripMenuItem.PerformClick()
                   With ui.forms.cstruct.CstructureDataGridView
                       ' Once reopened, the grid lists the 0 band first although it was typed
                       ' second, and it shows each amount with two decimals.
                       Assert.Equal("0.00", .Rows(0).Cells(0).FormattedValue)
                       Assert.Equal("999.99", .Rows(0).Cells(1).FormattedValue)
                       Assert.Equal("7.00", .Rows(0).Cells(2).FormattedValue)
                       Assert.Equal("1000.00", .Rows(1).Cells(0).FormattedValue)
                   End With
                   ' Retyping row 1 changes the 1000 band's commission from 20 to 25. The count of
                   ' 2 below shows that this updated the band instead of adding a new one.
                   bands(1, "1000", "5000", "25")
                   save()
               End Sub)
        Assert.Equal(2L, db.value("SELECT COUNT(*) FROM comstruct"))
        Assert.Equal(25D, CDec(db.value("SELECT com FROM comstruct WHERE cfrom = 1000")))
    End Sub

    <Fact>
    Public Sub several_bands_selected_are_deleted_with_the_delete_key()
        users.fresh()
        db.rows("INSERT INTO comstruct (cfrom, cto, com) VALUES (0, 999.99, 7), (1000, 4999.99, 20), (5000, 9999.99, 30), (10000, 50000, 40)")
        users.asadmin(Sub()
                   ui.forms.Login.CommisionToolStripMenuItem.PerformClick()
                   ui.pump()
                   With ui.forms.cstruct.CstructureDataGridView
                       ' Gives a point in the middle of a row's header: half the header width
                       ' across, and half a row height below the row's top.
                       Dim header = Function(row As Integer) New Point(.RowHeadersWidth \ 2, .GetRowDisplayRectangle(row, False).Y + .RowTemplate.Height \ 2)
                       ui.click(ui.forms.cstruct.CstructureDataGridView, header(0))
                       ' Shift-click extends the selection from row 0 to row 2, so the bands from
                       ' 0, 1000 and 5000 are deleted and only 10000 stays.
                       ui.click(ui.forms.cstruct.CstructureDataGridView, header(2), shift:=True)
                       ui.delete()
                   End With
                   save()
               End Sub)
        Assert.Equal({10000D}, db.rows("SELECT cfrom FROM comstruct").Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0))))
    End Sub

    <Fact>
    Public Sub a_band_that_cannot_be_saved_leaves_the_saved_bands_in_place_and_the_corrected_one_saves()
        users.fresh()
        db.rows("INSERT INTO comstruct (cfrom, cto, com) VALUES (0, 999.99, 7), (1000, 4999.99, 20)")
        Dim saved = Function() db.rows("SELECT cfrom FROM comstruct ORDER BY cfrom").Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0))).ToArray()
        users.asadmin(Sub()
                   ui.forms.Login.CommisionToolStripMenuItem.PerformClick()
                   ui.pump()
                   ' A cto of 99999999999999999 cannot be saved, so Save must throw.
                   bands(2, "5000", "99999999999999999", "30")
                   Assert.ThrowsAny(Of Exception)(Sub() save())
                   ' After the failed save, the two bands already stored are still in place.
                   Assert.Equal({0D, 1000D}, saved())
                   ' The same row, retyped with a cto that fits, saves as the third band.
                   bands(2, "5000", "9999.99", "30")
                   save()
               End Sub)
        Assert.Equal({0D, 1000D, 5000D}, saved())
    End Sub

    <Fact>
    Public Sub a_saved_band_sets_the_commission_of_a_quote()
        users.fresh()
        ' A commission of 2 on both sides gives 20 on the purchase of 1000 and 22 on the sale of
        ' 1100, which is two per hundred.
        db.rows("INSERT INTO mcurrency (CURRENCY_CODE, CURRENCY_SYMBOL, commission, Bcommission, BRATE1, SRATE1) VALUES ('840', 'USD', 2, 2, 10, 11)")
        users.asadmin(Sub()
                   quote()
                   Assert.Equal("1000", ui.forms.trans.pamount.Text)
                   Assert.Equal("20", ui.forms.trans.pcommission.Text)
                   Assert.Equal("1100", ui.forms.trans.samount.Text)
                   Assert.Equal("22", ui.forms.trans.scommission.Text)
                   ui.forms.Login.CommisionToolStripMenuItem.PerformClick()
                   bands(0, "500", "5000", "7")
                   save()
                   ' With a band from 500 to 5000 at 7, both amounts fall inside it, so the
                   ' commission becomes 7 on each side. The sale's total received is 1100 plus 7,
                   ' which is 1107.
                   quote()
                   Assert.Equal("7", ui.forms.trans.pcommission.Text)
                   Assert.Equal("7", ui.forms.trans.scommission.Text)
                   Assert.Equal("1107", ui.forms.trans.stotalreceived.Text)
               End Sub)
    End Sub
End Class
