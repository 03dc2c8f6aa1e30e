' Lets the user define an account by category, account type, name and currency, and works out a
' local value from an amount and an exchange rate. On load, the currency table is read into
' Pcurrtrans.MCURRENCY. Picking a category reloads ACCTDST.subcat with the account types stored
' for that category. Saving inserts one ACCTS row and then disposes the form. The amount, rate and
' local-value boxes keep LVALUE equal to RVALUE times CAMOUNT, and the rate is locked to 1 when
' the currency equals opcur as read after mhead().
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Public Class cstructure
    Dim sql As String
    Dim da As MySqlDataAdapter
    Dim conn As New MySqlConnection(mysqldb.ConnStr)
    Dim CMD As New MySqlCommand
    Dim dr As MySqlDataReader

    Private Sub accat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles accat.SelectedIndexChanged
        Dim conn As New MySqlConnection(mysqldb.ConnStr)
        Dim CMD As New MySqlCommand
        Dim cb As New MySqlCommandBuilder
        CMD.Connection = conn
        ' Clearing first matters because Fill appends, so without it the list would mix account
        ' types from earlier categories.
        ACCTDST.subcat.Clear()
        conn.Open()
        CMD.CommandText = "SELECT accounttype FROM actype where acctcat=@acctcat "
        CMD.Parameters.AddWithValue("@acctcat", accat.Text)
        da = New MySqlDataAdapter(CMD)
        cb = New MySqlCommandBuilder(da)
        da.Fill(ACCTDST.subcat)
        CMD.Dispose()
        da.Dispose()
        conn.Close()
        conn.Dispose()
    End Sub

    Private Sub ACSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ACSAVE.Click
        Dim conn As New MySqlConnection(mysqldb.ConnStr)
        Dim CMD As New MySqlCommand
        CMD.Connection = conn
        Dim c1 As Date
        Dim c As Decimal = 0
        c1 = Date.Now

        ' Only category, account type, name and currency are stored, and the amount, rate and
        ' local value are not written.
        CMD.CommandText = "INSERT INTO ACCTS (cat,subcat,name,acur)VALUES (@cat, @subcat,@name,@acur)"
        CMD.Parameters.AddWithValue("@cat", accat.Text)
        CMD.Parameters.AddWithValue("@subcat", SUBCAT.Text)
        CMD.Parameters.AddWithValue("@name", ACNAME.Text)
        CMD.Parameters.AddWithValue("@acur", acurrency.Text)

        conn.Open()
        CMD.ExecuteNonQuery()
        conn.Close()
        Me.Dispose()


    End Sub

    ''' <summary>
    ''' This handler locks the rate for the base currency but never unlocks it, because unlocking
    ''' happens only when the currency selection changes.
    ''' </summary>
    Private Sub CAMOUNT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CAMOUNT.TextChanged
        Dim BASECUR As String
        mhead()
        BASECUR = opcur

        If acurrency.Text = BASECUR Then
            RVALUE.Text = 1
            RVALUE.Enabled = False
        End If

        ' Val reads non-numeric or empty text as 0, so a rate of 1.5 and an amount of 200 give
        ' 300, while an empty amount gives 0.
        LVALUE.Text = Val(RVALUE.Text) * Val(CAMOUNT.Text)
    End Sub

    Private Sub LVALUE_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LVALUE.LostFocus
        ' With a local value of 300 and an amount of 200, the rate becomes 1.5, and assigning
        ' RVALUE fires RVALUE_TextChanged, which recomputes LVALUE from that rate.
        RVALUE.Text = Val(LVALUE.Text) / Val(CAMOUNT.Text)
    End Sub

    Private Sub RVALUE_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RVALUE.TextChanged
        LVALUE.Text = Val(RVALUE.Text) * Val(CAMOUNT.Text)
    End Sub

    Private Sub ACCTS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim conn As New MySqlConnection(mysqldb.ConnStr)
        Dim CMD As New MySqlCommand
        ' Clearing before Fill keeps the currency list from gaining a duplicate set of rows each
        ' time the form loads.
        Pcurrtrans.MCURRENCY.Clear()
        CMD.Connection = conn
        conn.Open()
        sql = "SELECT CURRENCY_CODE,CURRENCY_SYMBOL,DESCRIPTION,FORMAT,HOME  FROM MCURRENCY"
        da = New MySqlDataAdapter(sql, conn)
        da.Fill(Pcurrtrans.MCURRENCY)
        conn.Close()

    End Sub

    Private Sub acurrency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles acurrency.SelectedIndexChanged
        Dim BASECUR As String
        mhead()
        BASECUR = opcur

        ' For the base currency the rate is fixed at 1 and locked; another currency unlocks it.
        If acurrency.Text = BASECUR Then
            RVALUE.Text = 1
            RVALUE.Enabled = False
        Else
            RVALUE.Enabled = True
        End If

        LVALUE.Text = Val(RVALUE.Text) * Val(CAMOUNT.Text)
    End Sub

    Private Sub OvalShape2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OvalShape2.Click

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()

    End Sub
End Class
