' Loads currency and customer lookup rows from MySQL into the pcurrtrans dataset and prepares the
' transaction form when it opens. Form1_Load fills the non-home currency list through fcur and the
' customer list. It then resets the amount boxes and sets each button from a permission flag. Next
' it checks whether home and foreign currencies exist, and if one is missing it switches to the
' EXCHRATE tab with setup steps. allcur and fcur both clear and refill the same MCURRENCY table,
' so whichever runs last decides the rows shown. Each load overwrites the shared sql and da
' members.
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms
Imports System.Threading
Partial Public Class trans
    Inherits System.Windows.Forms.Form

    Public Shared Property LargeObjectHeapCompactionMode As System.Runtime.GCLargeObjectHeapCompactionMode

    ''' <summary>
    ''' Replaces all of MCURRENCY with every currency row, home ones included, along with the FORMAT
    ''' and HOME columns that fcur leaves out. Clearing first keeps rows from piling up across
    ''' calls.
    ''' </summary>
    Private Sub allcur()

        Dim con As New MySqlConnection(ConnStr)
        Dim cmd As New MySqlCommand()
        cmd.Connection = con

        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        pcurrtrans.MCURRENCY.Clear()
        sql = "SELECT CURRENCY_CODE,CURRENCY_SYMBOL,DESCRIPTION,FORMAT,HOME FROM MCURRENCY "

        da = New MySqlDataAdapter(sql, con)
        Dim sb As New MySqlCommandBuilder(da)
        da.Fill(pcurrtrans.MCURRENCY)
        sb.Dispose()

        da.Dispose()
        con.Close()
        con.Dispose()
        cmd.Dispose()
    End Sub

    ''' <summary>
    ''' Only rows with HOME = 0 are fetched, so after this call MCURRENCY holds non-home currencies
    ''' alone and has no FORMAT or HOME data.
    ''' </summary>
    Private Sub fcur()

        Dim con As New MySqlConnection(ConnStr)
        Dim cmd As New MySqlCommand()
        cmd.Connection = con

        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        pcurrtrans.MCURRENCY.Clear()
        sql = "SELECT CURRENCY_CODE,CURRENCY_SYMBOL,DESCRIPTION FROM MCURRENCY where HOME =0"

        da = New MySqlDataAdapter(sql, con)
        Dim sb As New MySqlCommandBuilder(da)
        da.Fill(pcurrtrans.MCURRENCY)
        sb.Dispose()

        da.Dispose()
        con.Close()
        con.Dispose()
        cmd.Dispose()
    End Sub

    ''' <summary>
    ''' Any error in this block is shown in a message and leaves the form partly set up. Timer1
    ''' starts only if every step succeeded.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            luser.Text = Login.UsernameTextBox.Text
            pincount()
            fcur()

            Dim con As New MySqlConnection(ConnStr)
            Dim cmd As New MySqlCommand()
            cmd.Connection = con
            If con.State = ConnectionState.Closed Then
                con.Open()
            End If
            ' Clearing before Fill stops customer rows from doubling if the form loads again. The
            ' ORDER BY gives the list alphabetical order by name.
            pcurrtrans.customer_detail.Clear()
            sql = "SELECT FILE_NO,CUSTOMER_NAME FROM Customer_DETAIL ORDER BY CUSTOMER_NAME ASC"
            da = New MySqlDataAdapter(sql, con)
            Dim sb As New MySqlCommandBuilder(da)
            da.Fill(pcurrtrans.customer_detail)
            sb.Dispose()
            cmd.Dispose()
            da.Dispose()
            con.Close()
            con.Dispose()

            S1.Visible = False
            S2.Visible = False
            accts.Visible = False
            accts1.Visible = False
            ' Assigning CDbl(0) to Text stores the string "0", so each amount box starts with a
            ' parseable number.
            pforeign.Text = CDbl(0)
            pcommission.Text = CDbl(0)
            pvat.Text = CDbl(0)
            ptotalpaid.Text = CDbl(0)
            pamount.Text = CDbl(0)

            accts.Text = "Foreign currency"
            accts1.Text = "Local currency @ till"

            ' Each button's Enabled copies one flag: rpurch for purchase printing, rsale for sale
            ' printing, rbanking for deposit and rexch for saving rates.
            If rpurch Then
                Pprint.Enabled = True
            Else
                Pprint.Enabled = False
            End If

            If rsale Then
                sprint.Enabled = True
            Else
                sprint.Enabled = False
            End If
            'banking
            If rbanking Then
                DEPOSIT.Enabled = True
            Else
                DEPOSIT.Enabled = False
            End If
            'currency
            If rexch Then
                save.Enabled = True
            Else

                save.Enabled = False
            End If

            Dim local As Boolean = False
            Dim conL As New MySqlConnection(ConnStr)
            Dim cmdL As New MySqlCommand()
            cmdL.Connection = conL
            cmdL.CommandText = "SELECT * FROM MCURRENCY WHERE home =1"

            If conL.State = ConnectionState.Closed Then
                conL.Open()
            End If
            Dim drL As MySqlDataReader = cmdL.ExecuteReader
            ' The loop only tests whether any home = 1 row exists. local turns True on the first
            ' row and stays True.
            Do While drL.Read

                local = True

            Loop
            cmdL.Dispose()
            conL.Close()
            drL.Dispose()
            conL.Dispose()
            ' When no home currency exists, the form opens on the exchange-rate tab with the type
            ' preset to "Local currency".
            If local = False Then
                purchsales.SelectTab(EXCHRATE)
                Lnotice.Text = " HOW TO ADD LOCAL CURRENCY  " & vbNewLine & vbNewLine _
             & "1. Enter your local currency initials eg. Usd" & vbNewLine _
             & "on the currency field " & vbNewLine _
             & "2. Make sure currency status field is 'local currency'" & vbNewLine _
             & " then click save"
                tctype.Text = "Local currency"
            End If
            Dim foreign As Boolean = False
            Dim conF As New MySqlConnection(ConnStr)
            Dim cmdF As New MySqlCommand()
            cmdF.Connection = conF
            cmdF.CommandText = "SELECT * FROM MCURRENCY WHERE home =0"

            If conF.State = ConnectionState.Closed Then
                conF.Open()
            End If
            Dim drF As MySqlDataReader = cmdF.ExecuteReader
            Do While drF.Read

                foreign = True

            Loop
            cmdF.Dispose()

            conF.Close()
            drF.Dispose()
            conF.Dispose()

            da.Dispose()

            ' The foreign-currency steps appear only once a home currency exists. If both kinds
            ' are missing, the local-currency notice set above stays in place.
            If local = True And foreign = False Then


                purchsales.SelectTab(EXCHRATE)
                Lnotice.Text = " HOW TO ADD FOREIGN CURRENCY  " & vbNewLine & vbNewLine _
             & "1. Enter foreign currency initials eg. Usd" & vbNewLine _
             & "on the currency field " & vbNewLine & vbNewLine _
             & "2. Make sure currency status field is 'Forex stock'" & vbNewLine & vbNewLine _
             & "3.Enter the buy and sell rate based on the rate format you choose " & vbNewLine & vbNewLine _
             & "4. If you charge commision enter the percentage amount " & vbNewLine _
             & "and the vat percentage'" & vbNewLine _
             & " 5.Enter the rates inflation percentage to lock" & vbNewLine _
             & " over discounting or wrong rates being entered"
                tctype.Text = "Forex stock"
            End If
            Timer1.Enabled = True
            Timer1.Start()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This runs after the Try block whether or not it failed, and it has no handler of its
        ' own. For example, a bal of -20 becomes 0 and a Debited of -50 becomes 50. A second run
        ' changes nothing, because no negative values remain.
        Dim con3 As New MySqlConnection(ConnStr)
        Dim cmd3 As New MySqlCommand()
        cmd3.Connection = con3
        cmd3 = New MySqlCommand("UPDATE PURCHASE_TRANSACTION_CURRENCY SET bal =0 WHERE bal < 0 ", con3)
        If con3.State = ConnectionState.Closed Then
            con3.Open()
        End If
        cmd3.ExecuteNonQuery()
        cmd3 = New MySqlCommand("UPDATE ACCT_TRANSACTIONS SET Debited =Debited*-1 WHERE Debited <0", con3)
        cmd3.ExecuteNonQuery()
        cmd3 = New MySqlCommand("UPDATE ACCT_TRANSACTIONS SET credited =credited*-1 WHERE credited<0", con3)
        cmd3.ExecuteNonQuery()
        cmd3.Dispose()
        con3.Close()
        con3.Dispose()

    End Sub

    Private Sub pcurrency_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles pcurrency.KeyPress
        ' ChrW(13) is the Enter key. Moving focus to pforeign makes pcurrency lose focus, which
        ' runs the handler below.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            pforeign.Select()
        End If
    End Sub
    ''' <summary>
    ''' pfcode runs before transtype each time focus leaves the currency box.
    ''' </summary>
    Private Sub pcurrency_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcurrency.LostFocus
        pfcode()
        transtype()
    End Sub
End Class
