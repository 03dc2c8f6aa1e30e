' Stand-in for Microsoft.Reporting.WinForms (the WinForms report viewer), which no package
' registry serves. It holds only what fenviza uses. It does not lay a report out: it reads the
' report definition (.rdlc) embedded in the program, checks parameter names against it, and shows
' the report as plain text (report name, parameters, then each data source's rows). Render draws
' that same text onto page images.

Imports System.Collections
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml

Namespace Microsoft.Reporting.WinForms

    ''' <summary>Called by Render for each page; returns the stream the page is written to.</summary>
    Public Delegate Function CreateStreamCallback(name As String, fileNameExtension As String, encoding As Encoding, mimeType As String, willSeek As Boolean) As Stream

    ''' <summary>A problem met while rendering. This stand-in never reports any.</summary>
    Public Class Warning
    End Class

    ''' <summary>A named value for a parameter that the report definition declares.</summary>
    Public Class ReportParameter

        Private ReadOnly _values As New StringCollection()

        Public Sub New(name As String, value As String)
            Me.Name = name
            _values.Add(value)
        End Sub

        Public Property Name As String

        Public ReadOnly Property Values As StringCollection
            Get
                Return _values
            End Get
        End Property

    End Class

    ''' <summary>Rows for one of the report's data sets: Value is a BindingSource, DataTable or other list.</summary>
    Public Class ReportDataSource

        Public Sub New()
        End Sub

        Public Property Name As String

        Public Property Value As Object

    End Class

    Public Class ReportDataSourceCollection
        Inherits Collection(Of ReportDataSource)
    End Class

    ''' <summary>A report processed in this program from a definition embedded in one of its assemblies.</summary>
    Public Class LocalReport

        Private Const PageWidth As Integer = 827
        Private Const PageHeight As Integer = 1169
        Private Const PageMargin As Integer = 48
        Private Const LinesPerPage As Integer = 60

        Private ReadOnly _dataSources As New ReportDataSourceCollection()
        Private ReadOnly _values As New Dictionary(Of String, String())(StringComparer.Ordinal)
        Private _reportEmbeddedResource As String
        Private _definition As XmlDocument

        Public ReadOnly Property DataSources As ReportDataSourceCollection
            Get
                Return _dataSources
            End Get
        End Property

        ''' <summary>The manifest resource name of the .rdlc file, e.g. "fenviza.dailyrpt.rdlc".</summary>
        Public Property ReportEmbeddedResource As String
            Get
                Return _reportEmbeddedResource
            End Get
            Set(value As String)
                _reportEmbeddedResource = value
                _definition = Nothing
                _values.Clear()
            End Set
        End Property

        ''' <summary>Stores parameter values; every name must be declared by the report definition (case-sensitive).</summary>
        Public Sub SetParameters(parameters As IEnumerable(Of ReportParameter))
            Dim declared As New HashSet(Of String)(StringComparer.Ordinal)
            For Each element As XmlElement In DeclaredParameters()
                declared.Add(element.GetAttribute("Name"))
            Next
            For Each parameter As ReportParameter In parameters
                If Not declared.Contains(parameter.Name) Then
                    Throw New ArgumentException("The report parameter '" & parameter.Name & "' is not declared in report '" & ReportName() & "'.", "parameters")
                End If
            Next
            For Each parameter As ReportParameter In parameters
                Dim values(parameter.Values.Count - 1) As String
                parameter.Values.CopyTo(values, 0)
                _values(parameter.Name) = values
            Next
        End Sub

        ''' <summary>
        ''' The report as plain text: its name, one "name: value" line for each declared parameter
        ''' (the value set, else the definition's default), then for each data source its name, a
        ''' header of column names and one line per row, values separated by tabs.
        ''' </summary>
        Public ReadOnly Property ReportText As String
            Get
                Dim text As New StringBuilder()
                text.Append(ReportName()).Append(vbCrLf)
                For Each element As XmlElement In DeclaredParameters()
                    Dim name As String = element.GetAttribute("Name")
                    text.Append(name).Append(": ").Append(ParameterValue(element, name)).Append(vbCrLf)
                Next
                For Each source As ReportDataSource In _dataSources
                    text.Append(vbCrLf).Append(source.Name).Append(vbCrLf)
                    AppendRows(text, source.Value)
                Next
                Return text.ToString()
            End Get
        End Property

        ''' <summary>Writes ReportText as PNG page images, one stream per page. Format and device info are not used.</summary>
        Public Sub Render(format As String, deviceInfo As String, createStream As CreateStreamCallback, ByRef warnings As Warning())
            Dim lines As String() = ReportText.TrimEnd(ChrW(13), ChrW(10)).Split(New String() {vbCrLf}, StringSplitOptions.None)
            Dim pageCount As Integer = (lines.Length + LinesPerPage - 1) \ LinesPerPage
            Dim lineHeight As Single = CSng(PageHeight - 2 * PageMargin) / LinesPerPage
            For page As Integer = 0 To pageCount - 1
                Dim stream As Stream = createStream(ReportName() & "_" & (page + 1), "png", Nothing, "image/png", True)
                Using bitmap As New Bitmap(PageWidth, PageHeight)
                    Using g As Graphics = Graphics.FromImage(bitmap),
                          font As New Font(FontFamily.GenericMonospace, 9.0F),
                          layout As New StringFormat(StringFormatFlags.NoWrap)
                        layout.SetTabStops(0, New Single() {96.0F})
                        g.Clear(Color.White)
                        For i As Integer = 0 To LinesPerPage - 1
                            Dim index As Integer = page * LinesPerPage + i
                            If index >= lines.Length Then Exit For
                            Dim box As New RectangleF(PageMargin, PageMargin + i * lineHeight, PageWidth - 2 * PageMargin, lineHeight)
                            g.DrawString(lines(index), font, Brushes.Black, box, layout)
                        Next
                    End Using
                    bitmap.Save(stream, ImageFormat.Png)
                End Using
                If stream.CanSeek Then stream.Position = 0
            Next
            warnings = New Warning() {}
        End Sub

        ''' <summary>The report's name: the resource name without its namespace and ".rdlc".</summary>
        Private Function ReportName() As String
            Dim name As String = If(_reportEmbeddedResource, "")
            If name.EndsWith(".rdlc", StringComparison.OrdinalIgnoreCase) Then name = name.Substring(0, name.Length - 5)
            Return name.Substring(name.LastIndexOf("."c) + 1)
        End Function

        Private Function DeclaredParameters() As XmlNodeList
            Return Definition().SelectNodes("//*[local-name()='ReportParameters']/*[local-name()='ReportParameter']")
        End Function

        Private Function ParameterValue(element As XmlElement, name As String) As String
            If _values.ContainsKey(name) Then Return String.Join(", ", _values(name))
            Dim defaults As New List(Of String)
            For Each value As XmlNode In element.SelectNodes("*[local-name()='DefaultValue']/*[local-name()='Values']/*[local-name()='Value']")
                defaults.Add(value.InnerText)
            Next
            Return String.Join(", ", defaults)
        End Function

        ''' <summary>Loads the report definition, or throws when the program embeds none by that name.</summary>
        Private Function Definition() As XmlDocument
            If _definition Is Nothing Then
                Using stream As Stream = FindResource(_reportEmbeddedResource)
                    If stream Is Nothing Then
                        Throw New InvalidOperationException("The report definition for report '" & ReportName() & "' has not been specified: no assembly embeds a resource named '" & _reportEmbeddedResource & "'.")
                    End If
                    Dim document As New XmlDocument()
                    document.Load(stream)
                    _definition = document
                End Using
            End If
            Return _definition
        End Function

        ''' <summary>Looks in the program's entry assembly, then in every other loaded assembly.</summary>
        Private Shared Function FindResource(name As String) As Stream
            If String.IsNullOrEmpty(name) Then Return Nothing
            Dim assemblies As New List(Of Assembly)
            Dim entry As Assembly = Assembly.GetEntryAssembly()
            If entry IsNot Nothing Then assemblies.Add(entry)
            assemblies.AddRange(AppDomain.CurrentDomain.GetAssemblies())
            For Each candidate As Assembly In assemblies
                If candidate.IsDynamic Then Continue For
                Dim stream As Stream = candidate.GetManifestResourceStream(name)
                If stream IsNot Nothing Then Return stream
            Next
            Return Nothing
        End Function

        ''' <summary>Appends a header of column names and one tab-separated line per row.</summary>
        Private Shared Sub AppendRows(text As StringBuilder, value As Object)
            If TypeOf value Is DataTable Then value = DirectCast(value, DataTable).DefaultView
            Dim rows As IEnumerable = TryCast(value, IEnumerable)
            If rows Is Nothing Then Return
            Dim columns As PropertyDescriptorCollection = Nothing
            If TypeOf value Is ITypedList Then
                columns = DirectCast(value, ITypedList).GetItemProperties(Nothing)
                AppendLine(text, columns, Nothing)
            End If
            For Each row As Object In rows
                If columns Is Nothing Then
                    columns = TypeDescriptor.GetProperties(row)
                    AppendLine(text, columns, Nothing)
                End If
                AppendLine(text, columns, row)
            Next
        End Sub

        ''' <summary>Appends the column names when row is Nothing, else the row's values.</summary>
        Private Shared Sub AppendLine(text As StringBuilder, columns As PropertyDescriptorCollection, row As Object)
            For i As Integer = 0 To columns.Count - 1
                If i > 0 Then text.Append(vbTab)
                If row Is Nothing Then
                    text.Append(columns(i).Name)
                Else
                    Dim cell As Object = columns(i).GetValue(row)
                    If cell IsNot Nothing AndAlso Not TypeOf cell Is DBNull Then text.Append(Convert.ToString(cell))
                End If
            Next
            text.Append(vbCrLf)
        End Sub

    End Class

    ''' <summary>Shows a local report as plain text in a read-only text box.</summary>
    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly _localReport As New LocalReport()
        Private ReadOnly _display As New TextBox()
        Private _reportText As String = ""

        Public Sub New()
            _display.Multiline = True
            _display.ReadOnly = True
            _display.WordWrap = False
            _display.ScrollBars = ScrollBars.Both
            _display.Dock = DockStyle.Fill
            _display.Font = New Font(FontFamily.GenericMonospace, 9.0F)
            Controls.Add(_display)
        End Sub

        Public ReadOnly Property LocalReport As LocalReport
            Get
                Return _localReport
            End Get
        End Property

        ''' <summary>The text the viewer shows: LocalReport.ReportText as of the last RefreshReport.</summary>
        Public ReadOnly Property ReportText As String
            Get
                Return _reportText
            End Get
        End Property

        ''' <summary>Processes the report and shows it; throws when the report definition cannot be found.</summary>
        Public Sub RefreshReport()
            _reportText = _localReport.ReportText
            _display.Text = _reportText
        End Sub

        ' Settings of the real viewer's toolbar, prompts and zoom. This stand-in has no toolbar, so
        ' they are only kept.
        Public Property DocumentMapWidth As Integer = 25
        Public Property ZoomPercent As Integer = 100
        Public Property WaitControlDisplayAfter As Integer = 1000
        Public Property ShowBackButton As Boolean = True
        Public Property ShowContextMenu As Boolean = True
        Public Property ShowCredentialPrompts As Boolean = True
        Public Property ShowDocumentMapButton As Boolean = True
        Public Property ShowFindControls As Boolean = True
        Public Property ShowPageNavigationControls As Boolean = True
        Public Property ShowParameterPrompts As Boolean = True
        Public Property ShowProgress As Boolean = True
        Public Property ShowPromptAreaButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True
        Public Property ShowStopButton As Boolean = True

    End Class

End Namespace
