' Prints a sale or purchase receipt by rendering a report viewer's local report into in-memory EMF
' pages and sending them through PrintDocument1. preceipt chooses the report from printpaper, and
' Export fills m_streams through the CreateStream callback. Print starts the print job, and
' PrintDocument1_PrintPage draws one stored page per call, using m_currentPageIndex as its place
' in the list. Export must run before Print, and the index must be reset before printing. Once the
' job finishes, preceipt closes the streams and clears m_streams.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class trans
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes base disposal run even when disposing the component container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LineShape5 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents User As fenviza.user
    Friend WithEvents USERPWDBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents USERPWDTableAdapter As fenviza.userTableAdapters.USERPWDTableAdapter
    Friend WithEvents ireceive As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents luser As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents internot As System.Windows.Forms.Button
    Friend WithEvents cid2 As System.Windows.Forms.TextBox
    Friend WithEvents idedit As System.Windows.Forms.CheckBox
    Friend WithEvents dubinvoicerpv As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents inertnot As System.Windows.Forms.NotifyIcon
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents avw As System.Windows.Forms.CheckBox
    Friend WithEvents CustomerdetailBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ReportViewer2 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents status3 As System.Windows.Forms.Label
    Friend WithEvents ReportViewer3 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents nillcom As System.Windows.Forms.CheckBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents alstatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cemail As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents pfundtxt As System.Windows.Forms.Label
    Friend WithEvents sofundtxt As System.Windows.Forms.Label
    Friend WithEvents dubhcv As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents A4hcv As Microsoft.Reporting.WinForms.ReportViewer

    ''' <summary>
    ''' Position in m_streams of the next page to draw. preceipt resets it to 0 and each PrintPage
    ''' call advances it.
    ''' </summary>
    Dim m_currentPageIndex As Decimal
    ''' <summary>
    ''' Holds one stream per rendered page. It is Nothing outside a print job, because preceipt
    ''' clears it afterwards.
    ''' </summary>
    Dim m_streams As IList(Of IO.Stream)
    ''' <summary>
    ''' Not used: the routines open connections of their own. Left unmade, as Mono has no OleDb.
    ''' </summary>
    Dim con As OleDbConnection
    Dim ds As New DataSet
    Dim EXECU As Boolean = False
    Dim soldfig As Decimal
    Dim stbal As Decimal
    Dim da As MySqlDataAdapter
    Dim sql As String
    Dim stype As String
    Dim acnames As String
    Dim curcur As String
    Dim pformat As Boolean
    Dim SACCT As String = ""
    Dim SACCT1 As String = ""
    ''' <summary>
    ''' Holds the text form of False, "False", rather than a Boolean.
    ''' </summary>
    Dim STFOUND As String = CStr(False)
    Dim sr As Decimal
    Dim INVDATE As Date
    Dim custqty As Decimal
    Dim STINV As String
    ''' <summary>
    ''' Field initializers run in order while soldfig is still 0, so BALFW also starts at 0.
    ''' </summary>
    Dim BALFW As Decimal = soldfig
    Dim stcos As Decimal = 0
    Dim STCOS1
    Dim stoldfig As String
    Dim stfee As String
    Dim stpinvoice As String
    Dim smark As String = ""
    Dim STCUSTNAME As String
    Dim CUSTOMERTYPE As String
    Dim transactiontype As String
    Dim txcustid As String
    Dim TXpcurrency As String
    Dim TXpforeign As Decimal
    Dim TXpamount As Decimal
    Dim TXpvat As Decimal
    Dim TXpcommission As Decimal
    Dim TXptotalpaid As Decimal
    Dim TXprnded As Decimal
    Dim TXCTTIME As Date
    Dim TXusername As String
    Dim TXpdisignal As String
    Dim TXPREMARKS As String
    Dim TXcontacts As String
    ''' <summary>
    ''' These two are declared without a type, so they are Object, each starting as the text "Not
    ''' requested".
    ''' </summary>
    Dim sofunds = "Not requested"
    Dim pfunds = "Not requested"

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the sale receipt's parameters, the sale twin of ppreview.
    ''' </summary>
    Private Sub spreview()
        preview(scurrency, sforeign, samount, stotalreceived, sfigure, srnded, scommission, svat, "Sales Transaction ", STATUS1)
    End Sub

    ''' <summary>
    ''' Fills Letterhd.INVOICECOUNT, the letterhead source of the receipts.
    ''' </summary>
    Public Sub sletterhd()
        fletterhd(Letterhd.INVOICECOUNT)
    End Sub

    ''' <summary>
    ''' Renders a receipt into page images kept in m_streams, which Print sends to the printer.
    ''' </summary>
    Private Sub Export(ByVal report As LocalReport)
        Dim warnings As Warning() = Nothing
        m_streams = New List(Of IO.Stream)()
        ' In Image format the renderer calls CreateStream once per page, so each EMF page lands in
        ' its own MemoryStream.
        report.Render("Image", "<DeviceInfo><OutputFormat>EMF</OutputFormat></DeviceInfo>", AddressOf CreateStream, warnings)
        For Each stream As IO.Stream In m_streams
            ' Rendering leaves each stream positioned at its end, so rewinding lets
            ' Image.FromStream read it from the start.
            stream.Position = 0
        Next
    End Sub

    Private Function CreateStream(ByVal name As String, ByVal fileNameExtension As String, ByVal encoding As System.Text.Encoding, ByVal mimeType As String, ByVal willSeek As Boolean) As IO.Stream
        Dim stream As IO.Stream = New IO.MemoryStream()
        ' Adding the stream to m_streams is what makes the page printable later. Export must
        ' create the list before rendering begins.
        m_streams.Add(stream)
        Return stream
    End Function

    ''' <summary>
    ''' Prints the pages that Export made on the signed-in user's receipt printer.
    ''' </summary>
    Private Sub Print()
        ' No print job starts when nothing was rendered, for example when printpaper matched
        ' neither paper name and Export never ran.
        If m_streams Is Nothing OrElse m_streams.Count = 0 Then Exit Sub
        ' Only text greater than a single space replaces the printer. Empty or single-space text
        ' keeps the default printer.
        If Login.Lprinter.Text > " " Then PrintDocument1.PrinterSettings.PrinterName = Login.Lprinter.Text
        PrintDocument1.Print()
    End Sub

    ''' <summary>
    ''' Prints the sale or purchase receipt on the user's paper, A4 or Duplicate paper.
    ''' </summary>
    Private Sub preceipt()
        ' The two tests match distinct values, so at most one report is rendered. Any other
        ' printpaper value renders nothing.
        If printpaper = "A4" Then Export(ReportViewer3.LocalReport)
        If printpaper = "Duplicate paper" Then Export(dubinvoicerpv.LocalReport)
        ' The index must be reset before Print, because PrintPage starts reading at this index and
        ' moves it forward.
        m_currentPageIndex = 0
        Print()
        If Not m_streams Is Nothing Then
            ' Closing releases the page streams after the job, and setting the list to Nothing
            ' makes a later Print exit without pages.
            For Each strm As IO.Stream In m_streams
                strm.Close()
            Next
            m_streams = Nothing
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim pageImage As Image = Image.FromStream(m_streams(m_currentPageIndex))
        ' Each page image is scaled to the full page bounds, not the printable margins.
        ev.Graphics.DrawImage(pageImage, ev.PageBounds)
        m_currentPageIndex += 1
        ' With two pages, the first call moves the index from 0 to 1 and 1 < 2 asks for another
        ' page. The second call moves it to 2, and the job ends.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub

End Class
