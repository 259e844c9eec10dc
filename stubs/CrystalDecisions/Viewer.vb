' Stand-in for the report viewer control: it shows the report's text rendering in a read-only
' TextBox, prompts for missing parameter values, and has a small toolbar (Refresh, Print).
Imports System.Drawing
Imports SWF = System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.ReportSource
    ''' <summary>Marks objects the viewer can show; ReportDocument is the only one.</summary>
    Public Interface IReportSource
    End Interface
End Namespace

Namespace CrystalDecisions.Windows.Forms

    Public Enum ToolPanelViewType
        None = 0
        GroupTree = 1
        ParameterPanel = 2
    End Enum

    Public Class ViewerEventArgs
        Inherits EventArgs
        ''' <summary>Set by a handler to stop the viewer's own refresh.</summary>
        Public Property Handled As Boolean
    End Class

    Public Class PageMouseEventArgs
        Inherits EventArgs
    End Class

    Public Class CrystalReportViewer
        Inherits SWF.UserControl

        Private WithEvents mBar As New SWF.ToolStrip With {.GripStyle = SWF.ToolStripGripStyle.Hidden}
        Private WithEvents mRefresh As New SWF.ToolStripButton("Refresh") With {.Name = "tsbRefresh"}
        Private WithEvents mPrint As New SWF.ToolStripButton("Print") With {.Name = "tsbPrint"}
        Private ReadOnly mText As New SWF.TextBox With {.Name = "txtReport", .Multiline = True, .ReadOnly = True, .WordWrap = False,
            .ScrollBars = SWF.ScrollBars.Both, .Dock = SWF.DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9.0F)}
        Private mSource As Object

        Public Event ReportRefresh(source As Object, e As ViewerEventArgs)
        ''' <summary>Declared for the project's handler; the stand-in never raises it.</summary>
        Public Event ClickPage(sender As Object, e As PageMouseEventArgs)

        Public Property ActiveViewIndex As Integer = -1
        ''' <summary>
        ''' Unlike the real viewer, this control only stores these settings and never draws a tool
        ''' panel, close, export, page, zoom, group-tree or search button, or drill-down, so setting
        ''' them changes nothing on screen.
        ''' </summary>
        Public Property ToolPanelView As ToolPanelViewType
        Public Property ToolPanelWidth As Integer = 200
        Public Property ShowCloseButton As Boolean = True
        Public Property EnableDrillDown As Boolean = True
        Public Property ShowExportButton As Boolean = True
        Public Property ShowPageNavigateButtons As Boolean = True
        Public Property ShowZoomButton As Boolean = True
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowTextSearchButton As Boolean = True
        ''' <summary>False makes the Refresh button ask again for every parameter value.</summary>
        Public Property ReuseParameterValuesOnRefresh As Boolean = True

        Public Sub New()
            mBar.Items.AddRange({mRefresh, mPrint})
            Controls.Add(mText)
            Controls.Add(mBar)
        End Sub

        Public Property DisplayToolbar As Boolean
            Get
                Return mBar.Visible
            End Get
            Set(value As Boolean)
                mBar.Visible = value
            End Set
        End Property

        Public Property ShowRefreshButton As Boolean
            Get
                Return mRefresh.Visible
            End Get
            Set(value As Boolean)
                mRefresh.Visible = value
            End Set
        End Property

        Public Property ShowPrintButton As Boolean
            Get
                Return mPrint.Visible
            End Get
            Set(value As Boolean)
                mPrint.Visible = value
            End Set
        End Property

        ''' <summary>Showing a report asks for missing parameter values when the viewer sits on a form.</summary>
        Public Property ReportSource As Object
            Get
                Return mSource
            End Get
            Set(value As Object)
                mSource = value
                Display(Parent IsNot Nothing, False)
            End Set
        End Property

        ''' <summary>Asks for missing parameter values and shows the report again.</summary>
        Public Sub RefreshReport()
            Display(True, False)
        End Sub

        Public Sub Zoom(zoomLevel As Integer)
            ' Every level is read as a percentage, so Zoom(1) gives 0.09 points, which is raised
            ' to 1, and Zoom(2) gives 0.18, also raised to 1; the real viewer reads 1 as page
            ' width and 2 as whole page.
            mText.Font = New Font(FontFamily.GenericMonospace, Math.Max(1.0F, 9.0F * zoomLevel / 100.0F))
        End Sub

        ' The rendering is a single page.
        Public Function GetCurrentPageNumber() As Integer
            Return 1
        End Function
        ''' <summary>
        ''' This method and the next three have empty bodies, where the real viewer moves to another
        ''' page, so here the view never changes.
        ''' </summary>
        Public Sub ShowNextPage()
        End Sub
        Public Sub ShowPreviousPage()
        End Sub
        Public Sub ShowFirstPage()
        End Sub
        Public Sub ShowLastPage()
        End Sub

        Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
            mText.ContextMenuStrip = ContextMenuStrip
            MyBase.OnContextMenuStripChanged(e)
        End Sub

        Private Sub Display(ask As Boolean, askAll As Boolean)
            Dim doc = TryCast(mSource, ReportDocument)
            If doc Is Nothing Then
                mText.Text = ""
                Return
            End If
            If ask Then
                Dim fields = If(askAll, doc.ParameterFields.ToList, doc.MissingParameters)
                If fields.Count > 0 Then
                    Using dlg As New ParameterPromptForm(fields)
                        dlg.ShowDialog(Me)
                    End Using
                End If
            End If
            Try
                doc.Validate()
                mText.Text = doc.TextRendering.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
            Catch ex As Exception
                mText.Text = "The report cannot be shown: " & ex.Message
            End Try
        End Sub

        Private Sub mRefresh_Click(sender As Object, e As EventArgs) Handles mRefresh.Click
            Dim args As New ViewerEventArgs
            RaiseEvent ReportRefresh(Me, args)
            If args.Handled Then Return
            Dim doc = TryCast(mSource, ReportDocument)
            If doc IsNot Nothing Then doc.Refresh()
            Display(True, Not ReuseParameterValuesOnRefresh)
        End Sub

        Private Sub mPrint_Click(sender As Object, e As EventArgs) Handles mPrint.Click
            Try
                Dim doc = TryCast(mSource, ReportDocument)
                If doc IsNot Nothing Then doc.PrintToPrinter(1, False, 0, 0)
            Catch ex As Exception
                SWF.MessageBox.Show(ex.Message, "Print", SWF.MessageBoxButtons.OK, SWF.MessageBoxIcon.Error)
            End Try
        End Sub
    End Class

    ''' <summary>One line per parameter: several values are separated by ";" and a range is written start~end.</summary>
    Friend Class ParameterPromptForm
        Inherits SWF.Form

        Private ReadOnly mFields As List(Of ParameterField)
        Private ReadOnly mBoxes As New List(Of SWF.ComboBox)

        Public Sub New(fields As List(Of ParameterField))
            mFields = fields
            Text = "Enter Parameter Values"
            Name = "frmParameterPrompt"
            Size = New Size(520, Math.Min(600, 130 + 50 * fields.Count))
            StartPosition = SWF.FormStartPosition.CenterParent
            Dim grid As New SWF.TableLayoutPanel With {.Dock = SWF.DockStyle.Fill, .ColumnCount = 1, .AutoScroll = True, .Padding = New SWF.Padding(8)}
            For Each f In fields
                Dim hint = If(f.PromptingType = DiscreteOrRangeKind.DiscreteValue, "", "  (range: start~end)") & If(f.EnableAllowMultipleValue, "  (several: a;b)", "")
                grid.Controls.Add(New SWF.Label With {.AutoSize = True, .Text = f.PromptText & "  [" & ReportDocument.DisplayName(f) & ", " & f.ParameterValueType.ToString.Replace("Parameter", "") & "]" & hint})
                Dim box As New SWF.ComboBox With {.Name = "cbo_" & f.Name, .Width = 460, .DropDownStyle = SWF.ComboBoxStyle.DropDown}
                For Each v In f.DefaultValues
                    box.Items.Add(f.ValueText(New ParameterValues(Nothing) From {v}))
                Next
                box.Text = If(f.CurrentValues.Count > 0, f.ValueText(f.CurrentValues), If(box.Items.Count > 0, box.Items(0).ToString, ""))
                grid.Controls.Add(box)
                mBoxes.Add(box)
            Next
            Dim buttons As New SWF.FlowLayoutPanel With {.Dock = SWF.DockStyle.Bottom, .FlowDirection = SWF.FlowDirection.RightToLeft, .Height = 40}
            Dim cancel As New SWF.Button With {.Text = "Cancel", .Name = "cmdCancel", .DialogResult = SWF.DialogResult.Cancel}
            Dim ok As New SWF.Button With {.Text = "OK", .Name = "cmdOK"}
            AddHandler ok.Click, AddressOf OK_Click
            buttons.Controls.AddRange({cancel, ok})
            Controls.Add(grid)
            Controls.Add(buttons)
            AcceptButton = ok
            CancelButton = cancel
        End Sub

        Private Sub OK_Click(sender As Object, e As EventArgs)
            Try
                For i = 0 To mFields.Count - 1
                    mFields(i).CurrentValues.Clear()
                    mFields(i).AddText(mFields(i).CurrentValues, mBoxes(i).Text)
                Next
                DialogResult = SWF.DialogResult.OK
            Catch ex As Exception
                SWF.MessageBox.Show(ex.Message, Text, SWF.MessageBoxButtons.OK, SWF.MessageBoxIcon.Exclamation)
            End Try
        End Sub
    End Class

End Namespace
