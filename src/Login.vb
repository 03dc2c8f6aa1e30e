Imports MySql.Data.MySqlClient
Imports System.Data
Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Login
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component list
        ' throws.
        Try
            ' components stays Nothing when the designer adds no components, and it must be
            ' skipped when disposing comes from the finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents UsernameLabel As System.Windows.Forms.Label
    Friend WithEvents UsernameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents CommisionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportViewer3 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents Label1 As System.Windows.Forms.Label

    Dim ds As New DataSet
    Dim sql As String

    Dim DVAR As String = "" 'DECLARE AFT RVW
    ''' <summary>
    ''' While this reader is open, its connection stays busy until the reader is closed.
    ''' </summary>
    Dim dr As MySqlDataReader
    Dim pformat As Boolean
    Dim hcav As Boolean 'INCOME STATEMEMT HEADERS
    Dim dsNewRow As DataRow

    Dim cmd As New MySqlCommand
    ''' <summary>
    ''' Kept apart from cmd so a second statement can run without replacing the text or connection
    ''' of the first.
    ''' </summary>
    Dim cmdn2 As New MySqlCommand

    ''' <summary>
    ''' Both connections take mysqldb.ConnStr as it stands when this form is constructed. Creating a
    ''' MySqlConnection does not open it, so nothing reaches the server until Open is called.
    ''' </summary>
    Dim conn As New MySqlConnection(mysqldb.ConnStr)
    ''' <summary>
    ''' A MySqlConnection can carry only one open data reader at a time, so a query run while dr is
    ''' still reading needs this second connection.
    ''' </summary>
    Dim connn2 As New MySqlConnection(mysqldb.ConnStr)

    Dim msg As String = ""
    Dim stusername As String
    Private m_streams As IList(Of System.IO.Stream)
    Public Sub New()

        ' Field initializers have already run by this point, so both connection objects exist
        ' before the prompt shows. The prompt comes before InitializeComponent, so no control of
        ' this form exists yet and none can be read or set here. InputBox returns an empty string
        ' when the user cancels or closes the prompt, so stusername can be "" and nothing here
        ' rejects that.
        stusername = InputBox("
Good day
Please
Enter your User Name", "Valderen Accounting Edition")

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Fills Letterhd.INVOICECOUNT, the letterhead source of every report.
    ''' </summary>
    Public Sub sletterhd()
        fletterhd(Letterhd.INVOICECOUNT)
    End Sub

    ''' <summary>
    ''' Fills ACCTDST.stockvalue with each currency's stock and its value as at sdate for ctermid.
    ''' </summary>
    Public Sub stockvalue()
        sletterhd()
        ACCTDST.stockvalue.Clear()
        Dim asat As String = Date.ParseExact(sdate.Text, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd")
        ' Stock and its cost come from the Foreign currency account's lines up to sdate: the
        ' foreign amounts (DEBITEDS, CREDITEDS) and their local cost (DEBITED, CREDITED).
        Dim da As New MySqlDataAdapter("SELECT m.CURRENCY_SYMBOL, IFNULL(SUM(a.DEBITEDS - a.CREDITEDS), 0) AS QTY_IN_STOCK, IFNULL(SUM(a.DEBITED - a.CREDITED), 0) AS value" _
            & " FROM mcurrency m LEFT JOIN ACCT_TRANSACTIONS a ON a.DESCR = m.CURRENCY_SYMBOL AND a.ACCOUNT_NAME = 'Foreign currency' AND a.bBY <> 'interwait'" _
            & " AND a.termid = @termid AND a.transaction_date <= @asat WHERE m.home = 0 GROUP BY m.CURRENCY_SYMBOL", ConnStr)
        da.SelectCommand.Parameters.AddWithValue("@termid", ctermid.Text)
        da.SelectCommand.Parameters.AddWithValue("@asat", asat)
        da.Fill(ACCTDST.stockvalue)
        da.Dispose()
        ' The rate is the average cost of a unit in stock.
        For Each row As DataRow In ACCTDST.stockvalue.Rows
            row("rate") = If(row("QTY_IN_STOCK") = 0, 0, Math.Round(row("value") / row("QTY_IN_STOCK"), 4))
        Next
        stockvaluerv.Visible = True
        stockvaluerv.RefreshReport()
    End Sub

    ''' <summary>
    ''' Signs the user out: closes the forms opened from here, hides the menu and the report area,
    ''' and asks for a user name and password again as at start.
    ''' </summary>
    Private Sub signout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles signout.Click
        For Each f As Form In My.Application.OpenForms.Cast(Of Form).ToArray()
            If f IsNot Me AndAlso f IsNot BSTART Then f.Close()
        Next
        ExpenseToolStripMenuItem_Click(Nothing, Nothing)
        signoutpic.Visible = False : signout.Visible = False : change.Visible = False
        uPictureBox.Visible = True
        PasswordTextBox.Text = ""
        ' Login_Load fills the users again.
        User.USERPWD.Clear()
        stusername = InputBox("
Good day
Please
Enter your User Name", "Valderen Accounting Edition")
        Login_Load(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Switches the place under the photo between Sign out and Change Photo.
    ''' </summary>
    Private Sub signoutpic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles signoutpic.Click
        change.Visible = signout.Visible
        signout.Visible = Not change.Visible
    End Sub

    ''' <summary>
    ''' Saves a chosen picture as the signed-in user's photo and shows it.
    ''' </summary>
    Private Sub change_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles change.Click
        Dim fd As New OpenFileDialog
        fd.Filter = "Picture Files (*)|*.bmp;*.gif;*.jpg"
        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim foto As Byte() = IO.File.ReadAllBytes(fd.FileName)
            Dim mycon As New MySqlConnection(ConnStr)
            Dim upcmd As New MySqlCommand("UPDATE userpwd SET upicture = @img WHERE user_name = @uname", mycon)
            upcmd.Parameters.AddWithValue("@img", foto)
            upcmd.Parameters.AddWithValue("@uname", UsernameTextBox.Text)
            mycon.Open()
            upcmd.ExecuteNonQuery()
            mycon.Close()
            mycon.Dispose()
            uPictureBox.BackgroundImage = Image.FromStream(New IO.MemoryStream(foto))
            signoutpic.BackgroundImage = uPictureBox.BackgroundImage
        End If
    End Sub

End Class
