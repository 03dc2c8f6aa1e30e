' Builds the customer receipt for a currency transaction and shows it in one of four report
' viewers. ppreview hands the purchase controls to preview, which reads their text, formats the
' money figures to two decimals, works out a rate from the amount and the foreign figure, and
' pushes each value as a named parameter to the viewers. Form state shared with the rest of the
' class decides the rest: hcav makes the rate use the total and picks A4hcv or dubhcv, printpaper
' picks the A4 or duplicate-paper viewers, and sr and opcur feed the rate line.
Imports MySql.Data.MySqlClient
Partial Public Class trans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the purchase receipt's parameters and shows it.
    ''' </summary>
    Private Sub ppreview()
        ' The title ends with a space, and it is passed as rnames exactly as written.
        preview(pcurrency, pforeign, pamount, ptotalpaid, pfigure, prnded, pcommission, pvat, "Purchase Transaction ", STATUS)
    End Sub

    ''' <summary>
    ''' Fills a receipt's parameters from the boxes of the Purchases or Sales tab given, and shows
    ''' it on the viewer for the user's paper.
    ''' </summary>
    Private Sub preview(ByVal cur As Control, ByVal foreign As Control, ByVal amount As Control, ByVal total As Control, ByVal figure As Control, ByVal rounded As Control, ByVal commission As Control, ByVal vat As Control, ByVal title As String, ByVal state As Control)
        GC.Collect()

        Try

            ' Both calls run inside the Try, so an exception thrown by either one ends in the
            ' message box below and no receipt is shown.
            sletterhd()
            fcontact()
            Dim currencyText As String = cur.Text
            Dim foreignText As String = foreign.Text
            ' sr is a field of the form, not a local, so other code sees the rate worked out here.
            ' Val turns unreadable text into 0, and floating division by zero raises no error: a
            ' foreign figure of 0 gives Infinity, or NaN when the amount is also 0.
            sr = Val(amount.Text) / Val(foreign.Text)
            ' With currency USD, foreign 100, opcur KES and amount 13000, sr is 130 and the line
            ' reads "USD   :100  @ Rate KES  130".
            Dim rateLine As String = currencyText & "   :" & foreignText & "  @ Rate " & opcur & "  " & sr


            'purchase
            Dim figureText, pidname, pidname2, pisdate, prtime, pirecnd, plbal, amountText, nameBlock, contactBlock, pdate, ptime, roundedText, totalText, lbal, fcom, fcom2, pcom, neta As String

            ' The lines are joined with vbCrLf pairs and fixed-width labels, so the report shows
            ' them as one aligned block that ends with a signature line.
            nameBlock = "ID/Ppt #       : " & txtcustid.Text & vbCrLf & vbCrLf & "Names          : " & txtcustame.Text & vbCrLf & vbCrLf & "Nationality    : " & cnatinality.Text & vbCrLf & vbCrLf & "....................." & vbCrLf & vbCrLf & "Customer sign                           "
            ' The staff name comes from the Login form's username box, which is read at the time
            ' the receipt is built.
            contactBlock = "Contact        : " & contacts.Text & vbCrLf & vbCrLf & "Address        : " & caddress.Text & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "...............  " & vbCrLf & vbCrLf & Login.UsernameTextBox.Text & "'s sign"
            ' Val stops at the first character it cannot read, so "12.5abc" becomes 12.50 and
            ' empty text becomes 0.00.
            amountText = Format(Val(amount.Text), "0.00") 'pfigures
            totalText = Format(Val(total.Text), "0.00")
            figureText = Format(Val(figure.Text), "0.00")
            roundedText = Format(Val(rounded.Text), "0.00")

            If hcav = True Then
                ' In this mode the rate uses the total paid instead of the amount: a total of 1500
                ' over a foreign figure of 100 gives sr 15. rateLine is then rebuilt so that it
                ' shows the new rate.
                sr = Val(total.Text) / Val(foreign.Text)
                rateLine = currencyText & "   :" & foreignText & "  @ Rate " & opcur & "  " & sr
            End If

            'purchase
            Dim parapams2, parapams3, parapams4, parapams20, parapams5, parapams6, parapams7, parapams8, parapams9, parapams14, parapams11, parapams16 As New List(Of Microsoft.Reporting.WinForms.ReportParameter)
            ' Each list keeps what was added to it earlier. A later Add followed by another
            ' SetParameters call sends the old entries again together with the new one.
            parapams3.Add(New Microsoft.Reporting.WinForms.ReportParameter("reamts", amountText))
            ReportViewer3.LocalReport.SetParameters(parapams3)
            dubinvoicerpv.LocalReport.SetParameters(parapams3)
            A4hcv.LocalReport.SetParameters(parapams3)
            dubhcv.LocalReport.SetParameters(parapams3)
            ' Commission and VAT go only to ReportViewer3 and dubinvoicerpv. The A4hcv and dubhcv
            ' reports never receive pcom, pvat, npcom or npvat.
            parapams4.Add(New Microsoft.Reporting.WinForms.ReportParameter("pcom", commission.Text))
            ReportViewer3.LocalReport.SetParameters(parapams4)

            dubinvoicerpv.LocalReport.SetParameters(parapams4)

            parapams20.Add(New Microsoft.Reporting.WinForms.ReportParameter("pvat", vat.Text))
            ReportViewer3.LocalReport.SetParameters(parapams20)
            dubinvoicerpv.LocalReport.SetParameters(parapams20)


            parapams6.Add(New Microsoft.Reporting.WinForms.ReportParameter("retrecs", totalText))
            ReportViewer3.LocalReport.SetParameters(parapams6)
            dubinvoicerpv.LocalReport.SetParameters(parapams6)
            A4hcv.LocalReport.SetParameters(parapams6)
            dubhcv.LocalReport.SetParameters(parapams6)


            parapams5.Add(New Microsoft.Reporting.WinForms.ReportParameter("rfigs", figureText))
            ReportViewer3.LocalReport.SetParameters(parapams5)
            dubinvoicerpv.LocalReport.SetParameters(parapams5)
            A4hcv.LocalReport.SetParameters(parapams5)
            dubhcv.LocalReport.SetParameters(parapams5)

            parapams9.Add(New Microsoft.Reporting.WinForms.ReportParameter("rnded", roundedText))
            ReportViewer3.LocalReport.SetParameters(parapams9)
            dubinvoicerpv.LocalReport.SetParameters(parapams9)
            A4hcv.LocalReport.SetParameters(parapams9)
            dubhcv.LocalReport.SetParameters(parapams9)


            ' parapams4 now holds both pcom and npcom, so this call sets pcom a second time along
            ' with its label.
            parapams4.Add(New Microsoft.Reporting.WinForms.ReportParameter("npcom", "commission "))
            ReportViewer3.LocalReport.SetParameters(parapams4)

            dubinvoicerpv.LocalReport.SetParameters(parapams4)

            parapams20.Add(New Microsoft.Reporting.WinForms.ReportParameter("npvat", "VAT"))
            ReportViewer3.LocalReport.SetParameters(parapams20)


            dubinvoicerpv.LocalReport.SetParameters(parapams20)


            ' This call sends retrecs again and adds the label, for example "KES Total" when opcur
            ' is KES.
            parapams6.Add(New Microsoft.Reporting.WinForms.ReportParameter("pretrec", opcur & " Total"))
            ReportViewer3.LocalReport.SetParameters(parapams6)
            dubinvoicerpv.LocalReport.SetParameters(parapams6)
            A4hcv.LocalReport.SetParameters(parapams6)
            dubhcv.LocalReport.SetParameters(parapams6)

            ' dname2 gets the contact block. dname is added to the same list further down, and
            ' that second call sends both.
            parapams11.Add(New Microsoft.Reporting.WinForms.ReportParameter("dname2", contactBlock))
            ReportViewer3.LocalReport.SetParameters(parapams11)
            dubinvoicerpv.LocalReport.SetParameters(parapams11)
            A4hcv.LocalReport.SetParameters(parapams11)
            dubhcv.LocalReport.SetParameters(parapams11)

            ' CStr on a Date whose time is midnight gives only the short date, in the format of
            ' the current culture.
            parapams7.Add(New Microsoft.Reporting.WinForms.ReportParameter("pdate", CStr(invoicedate.Value.Date)))
            ReportViewer3.LocalReport.SetParameters(parapams7)
            dubinvoicerpv.LocalReport.SetParameters(parapams7)
            A4hcv.LocalReport.SetParameters(parapams7)
            dubhcv.LocalReport.SetParameters(parapams7)


            parapams8.Add(New Microsoft.Reporting.WinForms.ReportParameter("ptime", CTTIME.Text))
            ReportViewer3.LocalReport.SetParameters(parapams8)
            dubinvoicerpv.LocalReport.SetParameters(parapams8)
            A4hcv.LocalReport.SetParameters(parapams8)
            dubhcv.LocalReport.SetParameters(parapams8)

            parapams14.Add(New Microsoft.Reporting.WinForms.ReportParameter("Receiptno", txtinvoiceno.Text))
            ReportViewer3.LocalReport.SetParameters(parapams14)
            dubinvoicerpv.LocalReport.SetParameters(parapams14)
            A4hcv.LocalReport.SetParameters(parapams14)
            dubhcv.LocalReport.SetParameters(parapams14)

            ' The rate line reflects the hcav choice made above, because it is set only after that
            ' branch has run.
            parapams2.Add(New Microsoft.Reporting.WinForms.ReportParameter("pfinpar", rateLine))
            ReportViewer3.LocalReport.SetParameters(parapams2)
            dubinvoicerpv.LocalReport.SetParameters(parapams2)
            A4hcv.LocalReport.SetParameters(parapams2)
            dubhcv.LocalReport.SetParameters(parapams2)

            parapams11.Add(New Microsoft.Reporting.WinForms.ReportParameter("dname", nameBlock))
            ReportViewer3.LocalReport.SetParameters(parapams11)
            dubinvoicerpv.LocalReport.SetParameters(parapams11)
            A4hcv.LocalReport.SetParameters(parapams11)
            dubhcv.LocalReport.SetParameters(parapams11)

            ' The title is the caller's text, so the same layout can show a purchase or a sales
            ' heading.
            parapams16.Add(New Microsoft.Reporting.WinForms.ReportParameter("rnames", title))
            ReportViewer3.LocalReport.SetParameters(parapams16)
            dubinvoicerpv.LocalReport.SetParameters(parapams16)
            A4hcv.LocalReport.SetParameters(parapams16)
            dubhcv.LocalReport.SetParameters(parapams16)



            'one parameter for header for a5 ,headers and rptitle
            Dim paramss As New List(Of Microsoft.Reporting.WinForms.ReportParameter)
            paramss.Add(New Microsoft.Reporting.WinForms.ReportParameter("trtype", transaction_type.Text))
            ReportViewer3.LocalReport.SetParameters(paramss)
            dubinvoicerpv.LocalReport.SetParameters(paramss)
            A4hcv.LocalReport.SetParameters(paramss)
            dubhcv.LocalReport.SetParameters(paramss)

            Dim paramst As New List(Of Microsoft.Reporting.WinForms.ReportParameter)
            ' The status comes from whichever control the caller passed, not from a fixed box.
            paramst.Add(New Microsoft.Reporting.WinForms.ReportParameter("rstates", state.Text))
            ReportViewer3.LocalReport.SetParameters(paramst)
            dubinvoicerpv.LocalReport.SetParameters(paramst)
            A4hcv.LocalReport.SetParameters(paramst)
            dubhcv.LocalReport.SetParameters(paramst)


            ' All four receipt viewers have already received their parameters at this point,
            ' whichever of them is shown next.
            ReportViewer2.Visible = False

            ' If printpaper matches neither text exactly, no viewer is refreshed or made visible,
            ' and ReportViewer2 stays hidden.
            If (printpaper = "A4") Then

                dubhcv.Visible = False

                dubinvoicerpv.Visible = False
                ' On A4 paper, hcav chooses A4hcv. Otherwise ReportViewer3 is used. Only the
                ' chosen viewer is refreshed.
                If hcav = True Then

                    dubinvoicerpv.Visible = False
                    ReportViewer3.Visible = False
                    A4hcv.Visible = True
                    A4hcv.RefreshReport()
                Else
                    dubinvoicerpv.Visible = False
                    ReportViewer3.Visible = True
                    A4hcv.Visible = False
                    ReportViewer3.RefreshReport()

                End If
            ElseIf (printpaper = "Duplicate paper") Then

                ' On duplicate paper, the pair is dubhcv when hcav is set and dubinvoicerpv when
                ' it is not. This branch refreshes the viewer before it is made visible.
                ReportViewer3.Visible = False
                A4hcv.Visible = False
                If hcav = True Then

                    dubhcv.RefreshReport()
                    dubhcv.Visible = True
                    dubinvoicerpv.Visible = False
                Else
                    dubinvoicerpv.RefreshReport()
                    dubinvoicerpv.Visible = True
                    dubhcv.Visible = False

                End If


            End If


        Catch ex As Exception
            ' Any failure in the steps above, including one from SetParameters, ends here as a
            ' message box. The parameters already sent stay set, and the later steps are skipped.
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
